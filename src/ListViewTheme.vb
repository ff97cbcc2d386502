''' <summary>
''' Gives the list the Explorer theme on Windows. Where uxtheme is missing, as under Mono, the
''' list stays as it is.
''' </summary>
Public Class ListViewTheme

    <Runtime.InteropServices.DllImport("uxtheme.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Private Shared Function SetWindowTheme(ByVal hWnd As IntPtr, ByVal pszSubAppName As String, ByVal pszSubIdList As String) As Integer
    End Function

    Public Shared Sub SetTheme(ByVal listView As ListView)
        Try
            SetWindowTheme(listView.Handle, "explorer", Nothing)
        Catch ex As TypeLoadException
            ' DllNotFoundException or EntryPointNotFoundException: no theme here.
        End Try
    End Sub

End Class

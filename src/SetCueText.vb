''' <summary>
''' Shows a grey hint in an empty text box (the edit control's cue banner) on Windows. Where
''' user32 is missing, as under Mono, the box stays as it is.
''' </summary>
Public Class SetCueText

    Private Const EM_SETCUEBANNER As Integer = &H1501

    <Runtime.InteropServices.DllImport("user32.dll", CharSet:=Runtime.InteropServices.CharSet.Unicode)>
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal msg As Integer, ByVal wParam As IntPtr, ByVal lParam As String) As IntPtr
    End Function

    Public Shared Sub SetCue(ByVal textBox As TextBox, ByVal text As String)
        Try
            SendMessage(textBox.Handle, EM_SETCUEBANNER, IntPtr.Zero, text)
        Catch ex As TypeLoadException
            ' DllNotFoundException or EntryPointNotFoundException: no cue text here.
        End Try
    End Sub

End Class

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts FormMain as the program does (settings file beside the running exe), pumps its
''' messages, answers the dialogs a person would close, and runs the update-server stand-in.
''' </summary>
Public Module FormDriver

    Public ReadOnly CfgPath As String = IO.Path.ChangeExtension(Application.ExecutablePath, ".cfg")

    ''' <summary>Writes the settings file (or deletes it for Nothing), then opens the window.</summary>
    Public Function OpenForm(Optional ByVal cfgText As String = Nothing) As FormMain
        If cfgText Is Nothing Then IO.File.Delete(CfgPath) Else IO.File.WriteAllText(CfgPath, cfgText)
        Dim form As New FormMain
        form.Show()
        WaitFor(Function() form.Visible)
        Return form
    End Function

    Public Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 15)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(5)
            If condition() Then
                Application.DoEvents()
                Return
            End If
        Loop Until DateTime.Now > limit
        Throw New TimeoutException("Condition not met")
    End Sub

    ''' <summary>
    ''' When a window titled <paramref name="title"/> opens, runs answer on it (on the window's
    ''' own thread) and closes it unless answer already did.
    ''' </summary>
    Public Sub Answer(ByVal title As String, ByVal answer As Action(Of Form))
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms
                    If open.Text = title AndAlso open.Visible Then
                        timer.Stop()
                        open.BeginInvoke(Sub()
                                             answer(open)
                                             If open.Visible Then open.Close()
                                         End Sub)
                        Exit For
                    End If
                Next
            End Sub
        timer.Start()
    End Sub

    ''' <summary>Types a full path in a file dialog's file name box and presses its Save or Open button.</summary>
    Public Sub ChooseFile(ByVal dialog As Form, ByVal path As String)
        Dim controls = dialog.Controls.Cast(Of Control)
        controls.First(Function(c) c.GetType Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = path
        DirectCast(controls.First(Function(c) c.Text = "Save" OrElse c.Text = "Open"), Button).PerformClick()
    End Sub

    ''' <summary>Runs a non-public method, such as one of FormMain's event handlers, as its event would.</summary>
    Public Sub Raise(ByVal target As Object, ByVal method As String, ByVal ParamArray args() As Object)
        target.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Sub

    Public Function CheckTitle(ByVal form As FormMain, ByVal titleId As String) As ListView.ListViewItemCollection
        form.TextBoxURLInput.Text = ServerBase()
        form.CheckBoxEdit.Checked = True
        form.TextBoxTitleID.Text = titleId
        form.ButtonCheck.PerformClick()
        WaitFor(Function() form.ButtonCheck.Enabled)
        Return form.ListViewUpdateList.Items
    End Function

    Private base As String

    ''' <summary>
    ''' The stand-in's base address: the sample data copied with its addresses moved to a free
    ''' loopback port, served in this process.
    ''' </summary>
    Public Function ServerBase() As String
        If base Is Nothing Then
            Dim probe As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            probe.Start()
            Dim port = DirectCast(probe.LocalEndpoint, Net.IPEndPoint).Port
            probe.Stop()

            Dim sample = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www")
            Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "www-" & port)
            For Each file In IO.Directory.GetFiles(sample, "*", IO.SearchOption.AllDirectories)
                Dim target = root & file.Substring(sample.Length)
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
                IO.File.WriteAllText(target, IO.File.ReadAllText(file).Replace("127.0.0.1:8099", "127.0.0.1:" & port))
            Next

            Dim server As New Threading.Thread(Sub() UpdateServer.Program.Main({"http://127.0.0.1:" & port & "/", root})) With {.IsBackground = True}
            server.Start()
            base = "http://127.0.0.1:" & port & "/np/"
            WaitFor(Function()
                        Try
                            Using client As New Net.Sockets.TcpClient("127.0.0.1", port)
                                Return True
                            End Using
                        Catch ex As Net.Sockets.SocketException
                            Return False
                        End Try
                    End Function)
        End If
        Return base
    End Function

End Module

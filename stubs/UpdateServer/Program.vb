' Stand-in for the console maker's update server, which cannot be reached from here. It serves
' the files of a folder by their URL path on a loopback prefix; the program reaches it through its
' manual base URL ("Use Manual Url"). Usage: UpdateServer.exe [prefix] [folder], by default
' http://127.0.0.1:8099/ and the www folder beside this program.
Public Module Program

    Public Sub Main(ByVal args() As String)
        Dim prefix = If(args.Length > 0, args(0), "http://127.0.0.1:8099/")
        Dim root = If(args.Length > 1, args(1), IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "www"))

        Dim listener As New Net.HttpListener
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Serving " & root & " on " & prefix)

        Do
            Dim context = listener.GetContext()
            Dim file = IO.Path.Combine(root, Uri.UnescapeDataString(context.Request.Url.AbsolutePath).TrimStart("/"c))
            Using response = context.Response
                If IO.File.Exists(file) Then
                    If file.EndsWith(".xml", StringComparison.OrdinalIgnoreCase) Then response.ContentType = "text/xml; charset=utf-8"
                    Dim bytes = IO.File.ReadAllBytes(file)
                    response.ContentLength64 = bytes.Length
                    response.OutputStream.Write(bytes, 0, bytes.Length)
                Else
                    response.StatusCode = 404
                End If
            End Using
        Loop
    End Sub

End Module

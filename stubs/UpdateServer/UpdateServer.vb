' Stand-in for the update server (updates.example): serves the files of a folder over HTTP,
' reached by the program as its HTTP proxy. Usage: UpdateServer <folder> <port>
Public Module UpdateServer
    Public Sub Main(ByVal args() As String)
        Start(args(0), CInt(args(1)))
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub

    Public Sub Start(ByVal folder As String, ByVal port As Integer)
        Dim listener As New System.Net.HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Dim worker As New System.Threading.Thread(Sub() Serve(listener, folder))
        worker.IsBackground = True
        worker.Start()
    End Sub

    Private Sub Serve(ByVal listener As System.Net.HttpListener, ByVal folder As String)
        Do
            Dim context = listener.GetContext()
            Dim file = System.IO.Path.Combine(folder, context.Request.Url.AbsolutePath.TrimStart("/"c))
            If System.IO.File.Exists(file) Then
                Dim data = System.IO.File.ReadAllBytes(file)
                context.Response.OutputStream.Write(data, 0, data.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Loop
    End Sub
End Module

' Stand-in for the registration portal (the licence server), which can't be had here. It takes the
' program's requests through http_proxy=http://127.0.0.1:PORT. It refuses every activation, and it
' answers an e-mail request with the page "Sent" without sending anything. Usage: Portal PORT
Module Portal

    Sub Main(ByVal args() As String)
        Dim Listener As New Net.HttpListener
        Listener.Prefixes.Add("http://*:" & args(0) & "/")
        Listener.Start()
        Console.WriteLine("Portal listening on port " & args(0))
        Do
            Dim Context = Listener.GetContext()
            Dim Request = Context.Request
            Dim Title As String = Nothing
            Console.WriteLine(Request.HttpMethod & " " & Request.Url.ToString())
            Select Case Request.Url.AbsolutePath.ToLowerInvariant()
                Case "/registrace/login.asp"
                    Title = "Bad activation"
                Case "/registrace/email.asp"
                    Console.WriteLine("Licence requested for " & Request.QueryString("Email"))
                    Title = "Sent"
            End Select
            Context.Response.StatusCode = If(Title Is Nothing, 404, 200)
            Dim Page = Text.Encoding.UTF8.GetBytes("<html><head><title>" & If(Title, "Not found") & "</title></head><body></body></html>")
            Context.Response.ContentType = "text/html; charset=utf-8"
            Context.Response.OutputStream.Write(Page, 0, Page.Length)
            Context.Response.Close()
        Loop
    End Sub

End Module

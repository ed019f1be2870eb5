' Stands in for the web sites that the program names, none of which can be reached here: the video
' site (www.youtube.com) and its media host (*.googlevideo.com), the link generator
' (en.savefrom.net), the MP3 converter (youtubemp3now.com) and the MP4 converter (youtubeinmp4.com).
' It answers requests sent to it as an HTTP proxy (http_proxy=http://127.0.0.1:PORT) and
' dispatches on the requested host. Usage: web.exe PORT VIDEOS_FOLDER
Public Module Server
    Public Sub Main(args As String())
        Dim sites As New Sites(args(1))
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("listening on port " & args(0))
        Do
            Dim context = listener.GetContext()
            Try
                Dim reply = sites.Answer(context.Request.Url)
                Dim response = context.Response
                response.StatusCode = reply.Status
                response.ContentType = reply.ContentType
                If reply.FileName IsNot Nothing Then response.AddHeader("Content-Disposition", "attachment; filename=""" & reply.FileName & """")
                If reply.Location IsNot Nothing Then response.RedirectLocation = reply.Location
                response.ContentLength64 = reply.Body.Length
                response.OutputStream.Write(reply.Body, 0, reply.Body.Length)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
            context.Response.Close()
        Loop
    End Sub
End Module

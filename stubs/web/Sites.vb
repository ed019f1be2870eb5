' Stands in for the web sites that the program names (see Server.vb): every answer is made from the
' requested link's video id and the videos folder, one subfolder a video id, holding title.txt
' (title on line 1, description after it) and stream files named QUALITY.EXT.
Imports System.Text
Imports System.Web

Public Class Reply
    Public Property Status As Integer = 200
    Public Property ContentType As String = "text/html; charset=utf-8"
    Public Property Body As Byte() = {}
    Public Property FileName As String
    Public Property Location As String
End Class

Public Class Video
    Public Property Id As String
    Public Property Folder As String
    Public Property Title As String
    Public Property Description As String
    ''' <summary>Stream file names, highest quality first.</summary>
    Public Property Streams As List(Of String)

    Public Function MediaLink(stream As String) As String
        Return "http://r1---sn-stub.googlevideo.com/videoplayback?id=" & Id & "&file=" & stream
    End Function
End Class

Public Class Sites
    Private ReadOnly folder As String

    Public Sub New(folder As String)
        Me.folder = folder
    End Sub

    Public Function Find(id As String) As Video
        If String.IsNullOrEmpty(id) OrElse id.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0 OrElse id.Contains("..") Then Return Nothing
        Dim dir = Path.Combine(folder, id)
        If Not Directory.Exists(dir) Then Return Nothing
        Dim lines = File.ReadAllLines(Path.Combine(dir, "title.txt"))
        Dim streams = Directory.GetFiles(dir).Select(Function(f) Path.GetFileName(f)).Where(Function(f) f <> "title.txt")
        Return New Video With {
            .Id = id, .Folder = dir, .Title = lines(0), .Description = String.Join(vbLf, lines.Skip(1)),
            .Streams = streams.OrderByDescending(Function(f) Val(f)).ToList()}
    End Function

    ''' <summary>The video that a link names by its v= parameter, or Nothing.</summary>
    Public Function FindByLink(link As String) As Video
        Dim url As Uri = Nothing
        If link Is Nothing OrElse Not Uri.TryCreate(link, UriKind.Absolute, url) Then Return Nothing
        Return Find(HttpUtility.ParseQueryString(url.Query)("v"))
    End Function

    Public Function Answer(url As Uri) As Reply
        Dim q = HttpUtility.ParseQueryString(url.Query)
        Dim host = url.Host.ToLowerInvariant()
        If host.EndsWith(".googlevideo.com") Then Return Media(Find(q("id")), q("file"))
        Select Case host
            Case "www.youtube.com", "youtube.com"
                Return WatchPage(Find(q("v")))
            Case "en.savefrom.net"
                Return LinkGenerator(q("sf_url"))
            Case "youtubemp3now.com"
                If url.AbsolutePath.StartsWith("/download/") Then Return Mp3(Find(q("id")))
                Return Mp3Converter(q("url"))
            Case "youtubeinmp4.com"
                If url.AbsolutePath = "/redirect.php" Then Return Mp4Redirect(Find(q("video")))
                Return Mp4Converter(FindByLink(q("video")))
        End Select
        Return NotFound()
    End Function

    Private Shared Function Page(title As String, body As String) As Reply
        Dim html = "<html><head><title>" & Encode(title) & "</title></head><body>" & vbLf & body & vbLf & "</body></html>"
        Return New Reply With {.Body = Encoding.UTF8.GetBytes(html)}
    End Function

    Private Shared Function Encode(text As String) As String
        Return HttpUtility.HtmlEncode(text).Replace("'", "&#39;")
    End Function

    Private Shared Function NotFound() As Reply
        Dim reply = Page("404 Not Found", "<h1>Not Found</h1>")
        reply.Status = 404
        Return reply
    End Function

    Private Shared Function WatchPage(video As Video) As Reply
        If video Is Nothing Then Return NotFound()
        ' Only the title span and the description paragraph are served; the real watch page also
        ' carries the player and its scripts.
        Return Page(video.Title & " - YouTube",
            "<span id=""eow-title"" class=""watch-title"" dir=""ltr"" title=""" & Encode(video.Title) & """>" & Encode(video.Title) & "</span>" & vbLf &
            "<p id=""eow-description"" >" & Encode(video.Description) & "</p>")
    End Function

    Private Shared Function Media(video As Video, stream As String) As Reply
        If video Is Nothing OrElse Not video.Streams.Contains(stream) Then Return NotFound()
        Return New Reply With {
            .ContentType = "application/octet-stream",
            .FileName = video.Title & Path.GetExtension(stream),
            .Body = File.ReadAllBytes(Path.Combine(video.Folder, stream))}
    End Function

    ''' <summary>
    ''' The link generator: its form on every page; submitted with a link, one download link a
    ''' video stream, and with fewer than two a div that points at the video as well.
    ''' </summary>
    Private Function LinkGenerator(link As String) As Reply
        Dim body = "<form action=""/"" method=""get""><input id=""sf_url"" name=""sf_url"" value=""""><button id=""sf_submit"" type=""submit"">Download</button></form>"
        Dim video = FindByLink(link)
        If link IsNot Nothing AndAlso video Is Nothing Then body &= vbLf & "<p>No video found at that link.</p>"
        If video IsNot Nothing Then
            Dim streams = video.Streams.Where(Function(f) Path.GetExtension(f) <> ".mp3").ToList()
            For Each stream In streams
                body &= vbLf & "<a href=""" & Encode(video.MediaLink(stream)) & """ download=""" & Encode(video.Title & Path.GetExtension(stream)) &
                    """ title=""video format: " & Path.GetFileNameWithoutExtension(stream) & """>" & Encode(stream) & "</a>"
            Next
            If streams.Count < 2 Then
                body &= vbLf & "<div class=""result"" data-hid=""" & Encode(link) & """></div>"
            End If
        End If
        Return Page("SaveFrom.net - online video downloader", body)
    End Function

    ''' <summary>The MP3 converter: its form on every page; a link to a video with an mp3 stream gets its download link.</summary>
    Private Function Mp3Converter(link As String) As Reply
        Dim body = "<form action=""/nl/"" method=""get""><input id=""inputlink"" name=""url""><button id=""downbutt"" type=""submit"">Converteer</button></form>"
        Dim video = FindByLink(link)
        If link IsNot Nothing Then
            If video Is Nothing OrElse Not video.Streams.Any(Function(f) f.EndsWith(".mp3")) Then
                body &= vbLf & "<p>Deze video kan niet worden geconverteerd.</p>"
            Else
                Dim download = Encode("/download/?lang=nl&id=" & video.Id)
                body = "<meta http-equiv=""refresh"" content=""1; url=" & download & """>" & vbLf & body & vbLf & "<a href=""" & download & """>Download MP3</a>"
            End If
        End If
        Return Page("YouTube naar MP3", body)
    End Function

    Private Shared Function Mp3(video As Video) As Reply
        If video Is Nothing Then Return NotFound()
        Return Media(video, video.Streams.FirstOrDefault(Function(f) f.EndsWith(".mp3")))
    End Function

    Private Shared Function Mp4Converter(video As Video) As Reply
        If video Is Nothing Then Return NotFound()
        Return Page(video.Title & " - MP4 Downloader", "<a href=""redirect.php?video=" & video.Id & """>Download MP4</a>")
    End Function

    Private Shared Function Mp4Redirect(video As Video) As Reply
        Dim stream = video?.Streams.FirstOrDefault(Function(f) f.EndsWith(".mp4"))
        If stream Is Nothing Then Return NotFound()
        Return New Reply With {.Status = 302, .Location = video.MediaLink(stream)}
    End Function
End Class

' Stand-in for the web sites that the program talks to and that can't be reached here:
' www.youtube.com, en.savefrom.net, googlevideo.com, convert2mp3.net with its download hosts, and
' youtubeinmp4.com. It is an HTTP proxy on Mono's HttpListener: started as `Sites.exe PORT`, it
' answers every request of a program run with http_proxy=http://127.0.0.1:PORT. Its pages carry only
' the ids, attributes and links that the program looks for, made from the request and from the
' catalogue of videos in videos.txt; the files it serves are bytes made from a video and a format,
' not real media.

Imports System.Collections.Specialized
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web

Module Sites

    Private Class Video
        Public Id, Title, Description As String
        Public Listed As Boolean
    End Class

    ''' <summary>The formats, quality and file extension, that the link site lists for a video.</summary>
    Private ReadOnly Formats As String() = {"720p mp4", "360p webm", "240p flv", "144p 3gp"}
    Private ReadOnly Catalogue As New Dictionary(Of String, Video)

    Sub Main(args As String())
        For Each line In IO.File.ReadAllLines(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "videos.txt"))
            Dim parts = line.Split(ControlChars.Tab)
            If Not line.StartsWith("#") AndAlso parts.Length = 4 Then
                Catalogue(parts(0)) = New Video With {.Id = parts(0), .Title = parts(1), .Description = parts(2), .Listed = parts(3) = "yes"}
            End If
        Next
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("Sites stand-in listening on port " & args(0))
        Do
            Dim context = listener.GetContext()
            Try
                Answer(context.Request, context.Response)
            Catch ex As Exception
                Console.Error.WriteLine(ex)
            End Try
            context.Response.Close()
        Loop
    End Sub

    Private Sub Answer(request As HttpListenerRequest, response As HttpListenerResponse)
        Dim host = request.Url.Host, path = request.Url.AbsolutePath
        Dim fields = FieldsOf(request)
        Dim video As Video = Nothing
        Dim known = Catalogue.TryGetValue(If(fields("id"), If(fields("v"), IdOf(If(fields("sf_url"), If(fields("url"), fields("video")))))), video)
        Dim e = Function(text As String) WebUtility.HtmlEncode(text)

        If host = "www.youtube.com" AndAlso path = "/watch" AndAlso known Then
            SendPage(response, video.Title & " - YouTube",
                     "<h1><span id=""eow-title"" class=""watch-title"" title=""" & e(video.Title) & """>" & e(video.Title) & "</span></h1>" &
                     "<p id=""eow-description"" >" & e(video.Description) & "</p>")

        ElseIf host = "en.savefrom.net" AndAlso path = "/" Then
            Dim found As New StringBuilder("<form action=""/"" method=""get""><input id=""sf_url"" name=""sf_url"" value="""">" &
                                           "<button id=""sf_submit"" type=""submit"">Download</button></form>")
            If known AndAlso video.Listed Then
                For Each entry In Formats
                    Dim quality = entry.Split(" "c)(0), extension = entry.Split(" "c)(1)
                    found.Append("<a title=""" & quality & " video format"" download=""" & e(video.Title & "." & extension) &
                                 """ href=""http://r1---sn-stand-in.googlevideo.com/videoplayback?id=" & video.Id & "&amp;format=" & quality & "." & extension & """>" & entry & "</a>")
                Next
            ElseIf known Then
                found.Append("<div class=""result"" data-hid=""http://www.youtube.com/watch?v=" & video.Id & """>No links found</div>")
            End If
            SendPage(response, "SaveFrom.net", found.ToString())

        ElseIf host.EndsWith(".googlevideo.com") AndAlso path = "/videoplayback" AndAlso known AndAlso video.Listed AndAlso
                Formats.Contains(Replace(If(fields("format"), ""), ".", " ")) Then
            SendFile(response, video, fields("format"))

        ElseIf host = "convert2mp3.net" Then
            ' Every page starts with the form for a link; a sent link gives the form that converts
            ' it, and the conversion gives the download link.
            Dim page = "<form action=""/"" method=""post""><input id=""urlinput"" name=""url"" value="""">" &
                       "<input type=""submit"" value=""convert""></form>"
            If known AndAlso path = "/" Then
                page &= "<form action=""/convert.php"" method=""post""><input type=""hidden"" name=""id"" value=""" & video.Id & """>" &
                        "<p>" & e(video.Title) & "</p><button type=""submit"">Convert</button></form>"
            ElseIf known AndAlso path = "/convert.php" Then
                page &= "<a href=""http://dl3.convert2mp3.net/download.php?id=" & video.Id & """>Download MP3</a>"
            End If
            SendPage(response, "convert2mp3.net", page)

        ElseIf host.EndsWith(".convert2mp3.net") AndAlso path = "/download.php" AndAlso known Then
            SendFile(response, video, "mp3")

        ElseIf host.EndsWith("youtubeinmp4.com") AndAlso path = "/youtube.php" AndAlso known Then
            SendPage(response, "Download MP4 - " & video.Title,
                     "<a href=""http://www.youtubeinmp4.com/redirect.php?video=http://www.youtube.com/watch?v=" & video.Id & """>Download MP4</a>")

        ElseIf host.EndsWith("youtubeinmp4.com") AndAlso path = "/redirect.php" AndAlso known Then
            SendFile(response, video, "mp4")

        Else
            response.StatusCode = 404
            SendPage(response, "404 Not Found", "Not Found")
        End If
    End Sub

    ''' <summary>The fields of the query and, for a form sent by POST, of the body.</summary>
    Private Function FieldsOf(request As HttpListenerRequest) As NameValueCollection
        Dim fields = HttpUtility.ParseQueryString(request.Url.Query)
        If request.HasEntityBody Then
            Using reader As New IO.StreamReader(request.InputStream)
                fields.Add(HttpUtility.ParseQueryString(reader.ReadToEnd()))
            End Using
        End If
        Return fields
    End Function

    ''' <summary>The video id of a link such as http://www.youtube.com/watch?v=ID.</summary>
    Private Function IdOf(link As String) As String
        Return Regex.Match(If(link, ""), "[?&]v=([^&]+)").Groups(1).Value
    End Function

    Private Sub SendPage(response As HttpListenerResponse, title As String, body As String)
        Dim html = "<html><head><title>" & WebUtility.HtmlEncode(title) & "</title></head><body>" & body & "</body></html>"
        Send(response, "text/html; charset=utf-8", Encoding.UTF8.GetBytes(html))
    End Sub

    ''' <summary>A video's file in a format such as "720p.mp4" or "mp3", sent as a named attachment.</summary>
    Private Sub SendFile(response As HttpListenerResponse, video As Video, format As String)
        Dim extension = format.Substring(format.LastIndexOf("."c) + 1)
        response.AddHeader("Content-Disposition", "attachment; filename=""" & video.Title & "." & extension & """")
        Send(response, If(extension = "mp3", "audio/mpeg", "video/" & extension),
             Encoding.UTF8.GetBytes("Stand-in " & format & " file of video " & video.Id))
    End Sub

    Private Sub Send(response As HttpListenerResponse, type As String, body As Byte())
        response.ContentType = type
        response.ContentLength64 = body.Length
        response.OutputStream.Write(body, 0, body.Length)
    End Sub

End Module

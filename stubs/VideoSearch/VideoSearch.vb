' Stand-in for the video search service that ValsaTiaForm's prefixUrl names, which can't be had on
' this machine. It answers the program's getVideos requests from catalog.txt beside it; the program
' reaches it through the setting http_proxy=http://127.0.0.1:8099.
Public Module VideoSearchService

    Sub Main(ByVal args() As String)
        Dim port As Integer = If(args.Length > 0, CInt(args(0)), 8099)
        Start(port)
        Console.WriteLine("Video search stand-in listening on port " & port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    Public Function Start(ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        listener.BeginGetContext(AddressOf Answer, listener)
        Return listener
    End Function

    Private Sub Answer(ByVal result As IAsyncResult)
        Dim listener As HttpListener = result.AsyncState
        Dim context As HttpListenerContext
        Try
            context = listener.EndGetContext(result)
        Catch ex As Exception
            Return ' the listener was stopped
        End Try
        listener.BeginGetContext(AddressOf Answer, listener)

        Dim query = context.Request.QueryString
        Dim body As Byte() = {}
        If context.Request.Url.AbsolutePath <> "/apiv3" OrElse query("method") <> "dorvilio.videos.getVideos" Then
            context.Response.StatusCode = 400
        Else
            body = Text.Encoding.UTF8.GetBytes(Search(query("query"), CInt(Val(query("start")))))
        End If
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

    ''' <summary>
    ''' A video matches when every word stands in its title or its description, in any case.
    ''' </summary>
    Private Function Search(ByVal query As String, ByVal start As Integer) As String
        Dim words = If(query, "").ToLower().Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
        Dim catalog = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "catalog.txt")
        Dim matches = (From line In File.ReadAllLines(catalog)
                       Let video = line.Split(ControlChars.Tab)
                       Where words.Length > 0 AndAlso words.All(Function(w) video(0).ToLower().Contains(w) OrElse video(1).ToLower().Contains(w))
                       Select video).ToList()

        Dim xml As New Text.StringBuilder("<?xml version=""1.0"" encoding=""UTF-8""?><Videos>")
        xml.Append("<totalResultsAvailable>" & matches.Count & "</totalResultsAvailable>")
        xml.Append("<firstResultPosition>" & start & "</firstResultPosition>")
        For Each video In matches.Skip(start).Take(10)
            xml.Append("<Video><title>" & Security.SecurityElement.Escape(video(0)) & "</title>")
            xml.Append("<description>" & Security.SecurityElement.Escape(video(1)) & "</description>")
            xml.Append("<videoPlayerEmbedTag>" & Security.SecurityElement.Escape(video(2)) & "</videoPlayerEmbedTag></Video>")
        Next
        Return xml.Append("</Videos>").ToString()
    End Function
End Module

Imports System.Net
Imports System.Text.UTF8Encoding

Public Class ValsaTiaForm

    'super important : must change appid to your actual appid they provide in their API call
    Dim prefixUrl As String = "http://xml.dorvilio.com/apiv3?appid=YOUR_APP_ID&method=dorvilio.videos.getVideos&"
    ''' <summary>
    ''' These six fields hold the embed markup, title and description of the two videos on the
    ''' current page. The search and paging handlers set them, and the play handlers and new windows
    ''' read them later, so they must be updated together whenever a page changes.
    ''' </summary>
    Public embedStringForBrowser1 As String
    Public embedStringForBrowser2 As String
    Public browser1VideoTitle As String
    Public browser2VideoTitle As String
    Public browser1VideoDesc As String
    Public browser2VideoDesc As String

    Private Sub ValsaTiaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Plays the first video of the current page. It uses the embed markup saved when the page was
    ''' loaded, not the contents of WebBrowser1.
    ''' </summary>
    Private Sub PlaySelectedVideo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlaySelectedVideo.Click
        ' When the menu item is checked, each click opens a separate new window with its own
        ' browser, so several videos can play side by side. Otherwise the single VideoDialog is
        ' reused and its content is replaced.
        If EnableSimultaToolStripMenuItem.Checked = True Then
            Dim NewForm As New Form()
            NewForm.Height = 414
            NewForm.Width = 368
            NewForm.Text = browser1VideoTitle
            Dim newBrowse As New WebBrowser()
            ' The browser keeps this fixed size while SetTheBrowseSize resizes only the window
            ' around it.
            newBrowse.Height = 500
            newBrowse.Width = 490
            With NewForm.Controls
                .Add(newBrowse)
            End With
            Dim newBrowserString As String = embedStringForBrowser1
            ' Overrides the 368 by 414 size set above with a size derived from the embed markup,
            ' or 500 by 500 if that fails.
            SetTheBrowseSize(NewForm, newBrowserString)
            newBrowse.DocumentText = "<html><body bgcolor=""99CCFF"">" + newBrowserString + "</body></html>"
            NewForm.Show()

        Else
            Dim newBrowserString As String = embedStringForBrowser1
            SetTheBrowseSize(VideoDialog, newBrowserString)

            VideoDialog.WebBrowser.DocumentText = "<html><body bgcolor=""99CCFF"">" + newBrowserString + "</body></html>"
            VideoDialog.Show()
        End If


    End Sub

    ''' <summary>
    ''' Sizes a form to the player by reading the width and height attributes from the embed markup
    ''' and adding a 60-pixel margin to each. For example, markup containing width=" 425" and
    ''' height=" 350" gives a form of 485 by 410.
    ''' </summary>
    Private Sub SetTheBrowseSize(ByVal currentForm As Form, ByVal embedTagString As String)
        Try
            Dim widthString As String
            Dim heightString As String
            ' The search text is the attribute name, an equals sign, a quote and a space, which is
            ' 8 characters, so the substring starts at the number. The next line cuts it at the
            ' closing quote.
            widthString = embedTagString.Substring(embedTagString.IndexOf("width="" ") + 8)
            widthString = widthString.Substring(0, widthString.IndexOf(""""))

            ' The same as for width, but "height" is one character longer, so the offset is 9.
            heightString = embedTagString.Substring(embedTagString.IndexOf("height="" ") + 9)
            heightString = heightString.Substring(0, heightString.IndexOf(""""))


            ' CDbl converts the number from its text. Markup that isn't laid out this way usually
            ' makes a Substring or CDbl call throw, which ends in the catch block.
            currentForm.Width = CDbl(widthString) + 60
            currentForm.Height = CDbl(heightString) + 60
        Catch ex As Exception
            ' Any exception while parsing gives a fixed 500 by 500 window, so a video can still
            ' open with markup in an unexpected shape.
            currentForm.Width = 500
            currentForm.Height = 500
        End Try
    End Sub

    ''' <summary>
    ''' Downloads the URL as raw bytes and decodes them as UTF-8. An empty string signals a failure
    ''' that the user has already been told about.
    ''' </summary>
    Private Function GetPageHTML(ByVal URL As String) As String
        Dim client As New WebClient
        Dim strReturn = ""

        Try
            strReturn = New System.Text.UTF8Encoding().GetString(client.DownloadData(URL))
        Catch ex As WebException
            MsgBox("Couldn't retrieve reults as an error occurred. " & ex.Message & vbNewLine + " Possible causes a. Dorvilio server is down b. Use of ValsaTia has exceed limit. Please try again later.", MsgBoxStyle.Exclamation)
            Return ""
        End Try

        Return strReturn
    End Function

    ''' <summary>
    ''' Gets the player markup of the first video in the response. It tries the player tag first and
    ''' falls back to the result tag when the player tag is absent.
    ''' </summary>
    Private Function GetEmbeddedTag(ByVal restResponse As String) As String
        Dim index_of_start_tag As Integer = restResponse.IndexOf("<videoPlayerEmbedTag>")
        Dim index_of_end_tag As Integer = restResponse.IndexOf("</videoPlayerEmbedTag>")
        Dim embedTag As String
        If index_of_start_tag <> -1 Then
            ' 21 is the length of both opening tags, so the same offset works in either branch.
            ' The length passed is the distance from the end of the opening tag to the start of
            ' the closing tag.
            embedTag = restResponse.Substring(index_of_start_tag + 21, index_of_end_tag - index_of_start_tag - 21)
        Else
            index_of_start_tag = restResponse.IndexOf("<videoResultEmbedTag>")
            index_of_end_tag = restResponse.IndexOf("</videoResultEmbedTag>")
            embedTag = restResponse.Substring(index_of_start_tag + 21, index_of_end_tag - index_of_start_tag - 21)
        End If
        ' The markup arrives escaped inside the XML. For example, &lt;embed width=&quot;
        ' 425&quot;&gt; becomes <embed width=" 425"> and can then be placed straight into the
        ' browser's HTML.
        embedTag = embedTag.Replace("&lt;", "<")
        embedTag = embedTag.Replace("&quot;", """")
        embedTag = embedTag.Replace("&gt;", ">")
        Return embedTag
    End Function

    ''' <summary>
    ''' Like the other extractors, this reads only the first occurrence of its tag. Callers
    ''' therefore cut the response after the first &lt;/Video&gt; to reach the second video. 13 is
    ''' the length of &lt;description&gt;.
    ''' </summary>
    Private Function GetDescription(ByVal restResponse As String) As String
        Dim index_of_start_tag As Integer = restResponse.IndexOf("<description>")
        Dim index_of_end_tag As Integer = restResponse.IndexOf("</description>")
        Dim description As String = restResponse.Substring(index_of_start_tag + 13, index_of_end_tag - index_of_start_tag - 13)
        Return description
    End Function

    ''' <summary>
    ''' Returns the text between the first &lt;title&gt; and &lt;/title&gt;. 7 is the length of the
    ''' opening tag.
    ''' </summary>
    Private Function GetSubject(ByVal restResponse As String) As String
        Dim index_of_start_tag As Integer = restResponse.IndexOf("<title>")
        Dim index_of_end_tag As Integer = restResponse.IndexOf("</title>")
        Dim title As String = restResponse.Substring(index_of_start_tag + 7, index_of_end_tag - index_of_start_tag - 7)
        Return title
    End Function

    ''' <summary>
    ''' Returns the total match count as text. 23 is the length of &lt;totalResultsAvailable&gt;.
    ''' Callers convert it to a number themselves.
    ''' </summary>
    Private Function GetTotalAvailable(ByVal restResponse As String) As String
        Dim index_of_start_tag As Integer = restResponse.IndexOf("<totalResultsAvailable>")
        Dim index_of_end_tag As Integer = restResponse.IndexOf("</totalResultsAvailable>")
        Dim total As String = restResponse.Substring(index_of_start_tag + 23, index_of_end_tag - index_of_start_tag - 23)
        Return total
    End Function

    ''' <summary>
    ''' Returns the number shown in the label for the page. The returned Integer is implicitly
    ''' converted back to String.
    ''' </summary>
    Private Function GetCurrentVideoPosition(ByVal restResponse As String) As String
        Dim index_of_start_tag As Integer = restResponse.IndexOf("<firstResultPosition>")
        Dim index_of_end_tag As Integer = restResponse.IndexOf("</firstResultPosition>")
        ' The substring is implicitly converted to Integer, so a non-numeric value here throws.
        Dim position As Integer = restResponse.Substring(index_of_start_tag + 21, index_of_end_tag - index_of_start_tag - 21)
        '// position is so far position of first result in Browser 1
        '// position of second /current result is + 2 over that
        Dim newPosition = position + 2
        Return newPosition
    End Function

    ''' <summary>
    ''' Starts a new search at offset 0 and fills both browser pairs with the first two results.
    ''' Links 1 and 3 show the first video and its text, and links 2 and 4 show the second.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        'first convert the typed search keywords into rest call
        nextStartAt = 0
        NextButton.Enabled = True
        PreviousButton.Enabled = True

        Dim restRequestUrl As String
        ' The typed keywords are percent-escaped so spaces and symbols stay inside the query
        ' value. For example, cats & dogs becomes cats%20%26%20dogs.
        restRequestUrl = prefixUrl + "start=0" + "&query=" + Uri.EscapeDataString(SearchText.Text)

        'then call the rest call and get result in the form of string.

        Dim restResponse = GetPageHTML(restRequestUrl)

        ' An empty response means GetPageHTML already reported the error, so nothing is changed.
        If restResponse.Equals("") Then
            Return
        End If

        If restResponse.Contains("<Video>") = False Then
            MsgBox("No videos matcing the search criteria are found ! Try using some different key words. ", MsgBoxStyle.Exclamation)
            Return ' no more videos matching the search criteria
        End If
        '// update label
        VideoNumberingLabel.Text = "Video " + GetCurrentVideoPosition(restResponse) + " of " + GetTotalAvailable(restResponse)
        ' Each page shows two videos, so with two results or fewer there is no other page and both
        ' paging buttons are disabled.
        If CDbl(GetTotalAvailable(restResponse)) <= 2 Then
            NextButton.Enabled = False
            PreviousButton.Enabled = False

        End If
        Dim embedTag As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser1 = embedTag
        Dim videoDescription = GetDescription(restResponse)
        browser1VideoDesc = videoDescription
        Dim videoSubject = GetSubject(restResponse)
        browser1VideoTitle = videoSubject
        WebBrowser1.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag + " </BODY> </HTML>"
        WebBrowser3.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""> <b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"

        ' Dropping everything up to and including the first </Video> (8 characters) makes the
        ' first-occurrence extractors below read the second video.
        restResponse = restResponse.Substring(restResponse.IndexOf("</Video>") + 8)
        If restResponse.Contains("<Video>") = False Then
            ' the second browser keeps no video of an earlier page or search
            embedStringForBrowser2 = Nothing
            browser2VideoDesc = Nothing
            browser2VideoTitle = Nothing
            WebBrowser2.DocumentText = ""
            WebBrowser4.DocumentText = ""
            Return ' no more videos matching the search criteria
        End If

        Dim embedTag2 As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser2 = embedTag2
        videoDescription = GetDescription(restResponse)
        browser2VideoDesc = videoDescription
        videoSubject = GetSubject(restResponse)
        browser2VideoTitle = videoSubject
        WebBrowser2.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag2 + " </BODY> </HTML>"
        WebBrowser4.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""><b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ShowMyLibrariesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowMyLibrariesToolStripMenuItem.Click
        MyLibrary.Show()
    End Sub

    ''' <summary>
    ''' Holds the offset of the page now shown, stepping by 2 because each page holds two videos.
    ''' Starting at -2 means a Next click before any search requests offset 0.
    ''' </summary>
    Dim nextStartAt As Integer = -2
    ''' <summary>
    ''' Requests the following page with the current search text and shows its two videos in the
    ''' same way as SearchButton_Click.
    ''' </summary>
    Private Sub NextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextButton.Click
        nextStartAt = nextStartAt + 2

        Dim restRequestUrl As String = prefixUrl + "start=" & nextStartAt & "&query=" + Uri.EscapeDataString(SearchText.Text)
        'then call the rest call and get result in the form of string.

        Dim restResponse = GetPageHTML(restRequestUrl)
        ' A failed download returns "" and also lands here. The offset is rolled back so it still
        ' matches the page on screen.
        If restResponse.Contains("<Video>") = False Then
            nextStartAt = nextStartAt - 2
            Return ' the page couldn't be retrieved or holds no videos
        End If
        Dim currentVideoPosition As Integer = GetCurrentVideoPosition(restResponse)
        Dim totalAvailable As Integer = GetTotalAvailable(restResponse)
        ' The position compared is the first result position plus 2. For example, a first position
        ' of 3 with 5 results gives 5 >= 5, so Next is disabled on this last page.
        If currentVideoPosition >= totalAvailable Then
            NextButton.Enabled = False
        End If
        '// update label
        VideoNumberingLabel.Text = "Video " + GetCurrentVideoPosition(restResponse) + " of " + GetTotalAvailable(restResponse)

        Dim embedTag As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser1 = embedTag
        Dim videoDescription = GetDescription(restResponse)
        browser1VideoDesc = videoDescription
        Dim videoSubject = GetSubject(restResponse)
        browser1VideoTitle = videoSubject
        WebBrowser1.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag + " </BODY> </HTML>"
        WebBrowser3.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""> <b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"

        restResponse = restResponse.Substring(restResponse.IndexOf("</Video>") + 8)
        If restResponse.Contains("<Video>") = False Then
            ' the second browser keeps no video of an earlier page or search
            embedStringForBrowser2 = Nothing
            browser2VideoDesc = Nothing
            browser2VideoTitle = Nothing
            WebBrowser2.DocumentText = ""
            WebBrowser4.DocumentText = ""
            Return ' no more videos matching the search criteria
        End If

        Dim embedTag2 As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser2 = embedTag2
        videoDescription = GetDescription(restResponse)
        browser2VideoDesc = videoDescription
        videoSubject = GetSubject(restResponse)
        browser2VideoTitle = videoSubject
        WebBrowser2.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag2 + " </BODY> </HTML>"
        WebBrowser4.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""><b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"

    End Sub

    ''' <summary>
    ''' Requests the page before the current one and redraws both browser pairs.
    ''' </summary>
    Private Sub PreviousButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        ' Offset 0 is the first page, so there is nothing earlier to load.
        If nextStartAt = 0 Then Exit Sub

        nextStartAt = nextStartAt - 2
        ' Going back always leaves a later page, so Next becomes usable again.
        NextButton.Enabled = True
        Dim restRequestUrl As String = prefixUrl + "start=" & nextStartAt & "&query=" + Uri.EscapeDataString(SearchText.Text)
        'then call the rest call and get result in the form of string.

        Dim restResponse = GetPageHTML(restRequestUrl)
        If restResponse.Contains("<Video>") = False Then
            ' Restores the offset when the page can't be shown, in the same way as
            ' NextButton_Click.
            nextStartAt = nextStartAt + 2
            Return ' the page couldn't be retrieved or holds no videos
        End If
        '// update label
        VideoNumberingLabel.Text = "Video " + GetCurrentVideoPosition(restResponse) + " of " + GetTotalAvailable(restResponse)
        Dim embedTag As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser1 = embedTag
        Dim videoDescription = GetDescription(restResponse)
        browser1VideoDesc = videoDescription
        Dim videoSubject = GetSubject(restResponse)
        browser1VideoTitle = videoSubject
        WebBrowser1.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag + " </BODY> </HTML>"
        WebBrowser3.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""> <b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"

        ' Moves past the first video so that the extractors read the second one.
        restResponse = restResponse.Substring(restResponse.IndexOf("</Video>") + 8)

        Dim embedTag2 As String = GetEmbeddedTag(restResponse)
        embedStringForBrowser2 = embedTag2
        videoDescription = GetDescription(restResponse)
        browser2VideoDesc = videoDescription
        videoSubject = GetSubject(restResponse)
        browser2VideoTitle = videoSubject
        WebBrowser2.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD"">" + embedTag2 + " </BODY> </HTML>"
        WebBrowser4.DocumentText = "<HTML> <BODY bgcolor=""FFFFDD""> <font color=""#FF0000""><b>" + videoSubject + " </b></font> <br/> <font color=""#0000FF"">" + videoDescription + "</font></BODY> </HTML>"
    End Sub

    ''' <summary>
    ''' Plays the second video of the page in the same way as PlaySelectedVideo_Click, but uses the
    ''' second video's fields.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If EnableSimultaToolStripMenuItem.Checked = True Then
            Dim NewForm As New Form()
            NewForm.Height = 414
            NewForm.Width = 368
            NewForm.Text = browser2VideoTitle
            Dim newBrowse As New WebBrowser()
            newBrowse.Height = 500
            newBrowse.Width = 490
            With NewForm.Controls
                .Add(newBrowse)
            End With
            Dim newBrowserString As String = embedStringForBrowser2
            SetTheBrowseSize(NewForm, newBrowserString)
            newBrowse.DocumentText = "<html><body bgcolor=""99CCFF"">" + newBrowserString + "</body></html>"
            NewForm.Show()


        Else
            Dim newBrowserString As String = embedStringForBrowser2
            SetTheBrowseSize(VideoDialog, newBrowserString)

            VideoDialog.WebBrowser.DocumentText = "<html><body bgcolor=""99CCFF"">" + newBrowserString + "</body></html>"
            VideoDialog.Show()
        End If
    End Sub

    ''' <summary>
    ''' A new search already reloads the first page, resets the offset and re-enables the buttons.
    ''' It uses the text now in SearchText.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        SearchButton_Click(sender, e)
    End Sub

    Private Sub AboutToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutToolStripMenuItem1.Click
        AboutForm.Show()
    End Sub
End Class

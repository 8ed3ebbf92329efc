''' <summary>
''' Runs the stand-in for the video search service on a free port of this machine for the tests; its
''' Proxy points the program's requests at it, as the http_proxy setting does.
''' </summary>
Public Class SearchService
    Implements IDisposable

    ''' <summary>
    ''' This proxy points at the loopback address and the port the search service listens on.
    ''' SearchTests puts it into WebRequest.DefaultWebProxy so that the program's requests reach
    ''' that service.
    ''' </summary>
    Public ReadOnly Proxy As IWebProxy
    Private ReadOnly listener As HttpListener

    Public Sub New()
        ' The port is first found free and then taken by the service's listener, which accepts
        ' requests for any host on that port.
        Dim port = FreePort()
        listener = VideoSearch.VideoSearchService.Start(port)
        Proxy = New WebProxy("http://127.0.0.1:" & port)
    End Sub

    ''' <summary>
    ''' Binding to port 0 lets the system pick a free port. The probe is stopped at once so the port
    ''' is free again, either for the search service or, in the unreachable tests, as a proxy
    ''' address that nobody answers on.
    ''' </summary>
    Public Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing the listener makes the service's pending EndGetContext throw, so its callback
        ' returns without waiting for another request.
        listener.Close()
    End Sub
End Class

''' <summary>
''' As an IClassFixture of SearchService, one search service is started for the whole class and
''' disposed after its last test.
''' </summary>
Public Class SearchTests
    Implements IClassFixture(Of SearchService)

    ''' <summary>
    ''' This is the whole tag the service gives for the first guitar result; the first test expects
    ''' the program to keep it exactly.
    ''' </summary>
    Private Const Lesson1Tag = "<embed src=""http://xml.dorvilio.com/player/101"" type=""application/x-shockwave-flash"" width="" 425"" height="" 344""></embed>"

    Private ReadOnly proxy As IWebProxy

    Public Sub New(ByVal service As SearchService)
        proxy = service.Proxy
        ' xUnit builds the class anew for each test, so this resets the process-wide default proxy
        ' that some tests point at a dead port.
        WebRequest.DefaultWebProxy = proxy
    End Sub

    ''' <summary>Types the words into Search For on the default ValsaTiaForm, shown, and presses Search.</summary>
    Private Shared Function Search(ByVal words As String) As ValsaTiaForm
        ' The default instance is shared within the test's thread, so a second Search reuses the
        ' form and its earlier results.
        Dim form = MyProject.Forms.ValsaTiaForm
        form.Show()
        form.SearchText.Text = words
        form.SearchButton.PerformClick()
        Return form
    End Function

    Private Shared Function Shown(ByVal form As ValsaTiaForm) As String()
        ' The second title is Nothing when the page holds only one video.
        Return {form.VideoNumberingLabel.Text, form.browser1VideoTitle, form.browser2VideoTitle}
    End Function

    <Fact>
    Sub SearchShowsTheFirstTwoMatchingVideos()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' Five videos match guitar, and the first page shows the first two. The label's
                   ' first number is two more than the page's start.
                   Assert.Equal({"Video 2 of 5", "Guitar Lesson 1: Open Chords", "Guitar Lesson 2: Strumming"}, Shown(form))
                   Assert.Equal(Lesson1Tag, form.embedStringForBrowser1)
                   Assert.Contains("player/102", form.embedStringForBrowser2)
                   Assert.Equal("The first chords every guitar player learns, played slowly.", form.browser1VideoDesc)
                   Assert.Equal("Steady strumming patterns for the acoustic guitar.", form.browser2VideoDesc)
                   Assert.True(form.NextButton.Enabled AndAlso form.PreviousButton.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub TwoOrFewerMatchesDisableNextAndPreviousAndLeaveNoVideoOfTheSearchBefore()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' A second search on the same form replaces the first. The two chords matches
                   ' fit on one page, which disables both buttons.
                   Search("chords")
                   Assert.Equal({"Video 2 of 2", "Guitar Lesson 1: Open Chords", "Guitar Lesson 3: Barre Chords"}, Shown(form))
                   Assert.False(form.NextButton.Enabled OrElse form.PreviousButton.Enabled)
                   Search("recital")
                   ' A single match gives Video 2 of 1 and clears the second slot's title and tag,
                   ' so nothing of the chords results is left.
                   Assert.Equal({"Video 2 of 1", "Classical Guitar Recital", Nothing}, Shown(form))
                   Assert.Null(form.embedStringForBrowser2)
               End Sub)
    End Sub

    <Fact>
    Sub NoMatchOrAnEmptyFieldShowsItsMessageAndChangesNothing()
        UI.Run(Sub()
                   Dim form = Search("bread")
                   ' The service needs every word in a title or a description, so guitar bread
                   ' matches nothing. An empty field gives no words and so no match. Either way
                   ' the bread results stay.
                   For Each words In {"guitar bread", ""}
                       Dim messages = Answering(Sub() Search(words))
                       Assert.StartsWith("No videos matcing the search criteria are found", messages.Single())
                       Assert.Equal({"Video 2 of 2", "Bread Baking at Home", "Sourdough Starter"}, Shown(form))
                   Next
                   ' Bread's two matches fit on one page, so Next leaves them in place.
                   form.NextButton.PerformClick()
                   Assert.Equal({"Video 2 of 2", "Bread Baking at Home", "Sourdough Starter"}, Shown(form))
               End Sub)
    End Sub

    <Fact>
    Sub AnUnreachableServiceShowsItsMessage()
        UI.Run(Sub()
                   ' A newly found port that nobody listens on makes the service unreachable. The
                   ' label then reads Video 0 of 0 on the form that was never filled.
                   WebRequest.DefaultWebProxy = New WebProxy("http://127.0.0.1:" & SearchService.FreePort())
                   Dim messages = Answering(Sub() Search("guitar"))
                   Assert.StartsWith("Couldn't retrieve reults as an error occurred.", messages.Single())
                   Assert.Equal("Video 0 of 0", MyProject.Forms.ValsaTiaForm.VideoNumberingLabel.Text)
               End Sub)
    End Sub

    <Fact>
    Sub NextShowsTheNextTwoAndIsDisabledOnTheLastPageWithASingleVideo()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' Each Next moves the page start on by two, so the label's first number goes 2,
                   ' 4, 6. The last page holds only the fifth video, so it reads 6 of 5 and leaves
                   ' the second slot empty.
                   form.NextButton.PerformClick()
                   Assert.Equal({"Video 4 of 5", "Guitar Lesson 3: Barre Chords", "Blues Guitar Solo"}, Shown(form))
                   Assert.True(form.NextButton.Enabled)
                   form.NextButton.PerformClick()
                   Assert.Equal({"Video 6 of 5", "Classical Guitar Recital", Nothing}, Shown(form))
                   Assert.Null(form.embedStringForBrowser2)
                   Assert.False(form.NextButton.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub NextAndPreviousWithTheServiceUnreachableShowItsMessageAndStayOnThePage()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' While this proxy, pointing at a port nobody listens on, is swapped in, single
                   ' clicks fail and the page stays put.
                   Dim down As New WebProxy("http://127.0.0.1:" & SearchService.FreePort())
                   WebRequest.DefaultWebProxy = down
                   Assert.StartsWith("Couldn't retrieve reults", Answering(Sub() form.NextButton.PerformClick()).Single())
                   Assert.Equal({"Video 2 of 5", "Guitar Lesson 1: Open Chords", "Guitar Lesson 2: Strumming"}, Shown(form))
                   WebRequest.DefaultWebProxy = proxy
                   ' With the working proxy back, Next reaches the second page, which is the
                   ' starting point for the failing Previous.
                   form.NextButton.PerformClick()
                   WebRequest.DefaultWebProxy = down
                   Assert.StartsWith("Couldn't retrieve reults", Answering(Sub() form.PreviousButton.PerformClick()).Single())
                   Assert.Equal({"Video 4 of 5", "Guitar Lesson 3: Barre Chords", "Blues Guitar Solo"}, Shown(form))
                   WebRequest.DefaultWebProxy = proxy
                   form.PreviousButton.PerformClick()
                   Assert.Equal({"Video 2 of 5", "Guitar Lesson 1: Open Chords", "Guitar Lesson 2: Strumming"}, Shown(form))
               End Sub)
    End Sub

    <Fact>
    Sub PreviousGoesTwoBackAndDoesNothingOnTheFirstPage()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   form.NextButton.PerformClick()
                   form.NextButton.PerformClick()
                   ' From the third page, Previous goes back two to the second page. Two more
                   ' Previous clicks end on the first page, where the extra click changes nothing.
                   form.PreviousButton.PerformClick()
                   Assert.Equal({"Video 4 of 5", "Guitar Lesson 3: Barre Chords", "Blues Guitar Solo"}, Shown(form))
                   Assert.True(form.NextButton.Enabled)
                   form.PreviousButton.PerformClick()
                   form.PreviousButton.PerformClick()
                   Assert.Equal({"Video 2 of 5", "Guitar Lesson 1: Open Chords", "Guitar Lesson 2: Strumming"}, Shown(form))
               End Sub)
    End Sub

    <Fact>
    Sub FirstGoesBackToTheFirstPage()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   form.NextButton.PerformClick()
                   form.NextButton.PerformClick()
                   ' First returns to the first page from the third and turns Next back on.
                   form.FirstButton.PerformClick()
                   Assert.Equal({"Video 2 of 5", "Guitar Lesson 1: Open Chords", "Guitar Lesson 2: Strumming"}, Shown(form))
                   Assert.True(form.NextButton.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub BothPlayButtonsOpenANewWindowTitledAndSizedFromTheTag()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' PlaySelectedVideo plays the first shown video and Button1 plays the second.
                   ' Each opens its own window titled with the video's title and 60 larger than
                   ' its tag each way: 425 by 344 gives 485 by 404, and 480 by 385 gives 540 by
                   ' 445.
                   form.PlaySelectedVideo.PerformClick()
                   form.Button1.PerformClick()
                   ' The ValsaTiaForm window is listed first, by its title alone.
                   Assert.Equal({"ValsaTia", "Guitar Lesson 1: Open Chords 485x404", "Guitar Lesson 2: Strumming 540x445"},
                                OpenWindows().Select(Function(f) If(f Is form, f.Text, f.Text & " " & f.Width & "x" & f.Height)))
               End Sub)
    End Sub

    <Fact>
    Sub WithMultipleWindowsOffBothPlayButtonsReuseVideoDialog()
        UI.Run(Sub()
                   Dim form = Search("guitar")
                   ' After this click, the two plays are expected to share the default
                   ' VideoDialog, resized for each tag, and no other window opens.
                   form.EnableSimultaToolStripMenuItem.PerformClick()
                   form.PlaySelectedVideo.PerformClick()
                   Dim dialog = MyProject.Forms.VideoDialog
                   Assert.Equal({485, 404}, {dialog.Width, dialog.Height})
                   form.Button1.PerformClick()
                   Assert.Same(dialog, MyProject.Forms.VideoDialog)
                   Assert.Equal({540, 445}, {dialog.Width, dialog.Height})
                   Assert.Equal({form, dialog}, OpenWindows())
               End Sub)
    End Sub

    <Fact>
    Sub ATagWithNoSizeGivesA500By500Window()
        UI.Run(Sub()
                   ' The recital video's tag is expected to give the size of 500 by 500.
                   Search("recital").PlaySelectedVideo.PerformClick()
                   Dim player = OpenWindows().Single(Function(f) f.Text = "Classical Guitar Recital")
                   Assert.Equal({500, 500}, {player.Width, player.Height})
               End Sub)
    End Sub

    ''' <summary>Opens the library window and makes a new library file there, in a new folder.</summary>
    Private Shared Function NewLibrary() As MyLibrary
        Dim library = MyProject.Forms.MyLibrary
        library.Show()
        ' A new random folder keeps each call's videos.lib apart from every other test's.
        Dim folder = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        ' The folder answer comes first, then the file name typed into the input box, in the order
        ' the dialogs open.
        Answering(Sub() library.NewToolStripMenuItem.PerformClick(), Choose(folder), Type("videos.lib"))
        Return library
    End Function

    <Fact>
    Sub AddSearchedVideosAddsBothShownVideosToTheSelectedAlbum()
        UI.Run(Sub()
                   Dim library = NewLibrary()
                   Answering(Sub() library.NewLibraryButton.PerformClick(), Type("Guitar"))
                   ' Next shows the third and fourth guitar videos, which are then added to the
                   ' new Guitar album.
                   Search("guitar").NextButton.PerformClick()
                   library.AddVideoFromLibraryButton.PerformClick()
                   ' Both titles shown on the search form's current page are added in order, and
                   ' the second video keeps its description.
                   Assert.Equal({"Guitar Lesson 3: Barre Chords", "Blues Guitar Solo"}, library.VideosInLibraryListBox.Items.Cast(Of String)())
                   library.VideosInLibraryListBox.SelectedIndex = 1
                   Assert.Equal("A twelve bar blues played on an electric guitar.", library.VideoDescTextbox.Text)
               End Sub)
    End Sub

    <Fact>
    Sub AddSearchedVideosWithNoAlbumOrNoSearchShowsItsMessage()
        UI.Run(Sub()
                   Dim library = NewLibrary()
                   ' With no album yet, Add is expected to answer with a message alone.
                   Assert.Equal({"Please create an album to add videos"}, Answering(Sub() library.AddVideoFromLibraryButton.PerformClick()))
                   Answering(Sub() library.NewLibraryButton.PerformClick(), Type("Guitar"))
                   ' The album now exists, but the default ValsaTiaForm on this thread has not
                   ' searched, so the message asks for a search and nothing is added.
                   Dim messages = Answering(Sub() library.AddVideoFromLibraryButton.PerformClick())
                   Assert.StartsWith("Please perform video search in ValsaTia", messages.Single())
                   Assert.Empty(library.VideosInLibraryListBox.Items)
               End Sub)
    End Sub
End Class

''' <summary>
''' Drives the default library window through its menu items and buttons with PerformClick, inside
''' UI.Run so that each test gets its own thread and new default forms. UI.Answering answers the
''' folder, file and input dialogs that a click opens, and returns the texts of the message boxes it
''' closed. Most tests start from OpenLibrary, which writes LibraryText into a new temporary folder
''' and opens it. The tests then check the list boxes, the window title, the saved file's text or
''' the windows left open.
''' </summary>
Public Class LibraryTests

    ''' <summary>
    ''' The first video's tag is kept as a constant because the save tests expect it back unchanged.
    ''' Its width and height values start with a space. The play tests expect a window 60 larger
    ''' each way, so 425 by 344 gives 485 by 404.
    ''' </summary>
    Private Const Guitar = "<embed src=""http://xml.dorvilio.com/player/101"" width="" 425"" height="" 344""></embed>"
    ''' <summary>
    ''' Three albums: Guitar with two videos, Bread with one whose tag gives no size, and Empty with
    ''' none. Every line ends in vbLf, the last one included, so the save test can compare whole
    ''' texts once CRLF is turned into LF.
    ''' </summary>
    Private Const LibraryText = "AlbumName=Guitar" & vbLf &
        "VideoName=Open Chords" & vbLf & "VideoDesc=The first chords" & vbLf & "VideoEmbeddedTag=" & Guitar & vbLf &
        "VideoName=Strumming" & vbLf & "VideoDesc=Steady patterns" & vbLf &
        "VideoEmbeddedTag=<embed src=""http://xml.dorvilio.com/player/102"" width="" 480"" height="" 385""></embed>" & vbLf &
        "AlbumName=Bread" & vbLf &
        "VideoName=Sourdough" & vbLf & "VideoDesc=Feeding a starter" & vbLf & "VideoEmbeddedTag=<embed src=""http://xml.dorvilio.com/player/107""></embed>" & vbLf &
        "AlbumName=Empty" & vbLf

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test writes into a new folder
    ''' of its own under the temporary path.
    ''' </summary>
    Private ReadOnly folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly libraryFile As String = Path.Combine(folder, "videos.lib")

    ''' <summary>Writes the library file (the one above, unless text is given) and opens it in the library window.</summary>
    Private Function OpenLibrary(Optional ByVal text As String = LibraryText, Optional ByVal messages As List(Of String) = Nothing) As MyLibrary
        File.WriteAllText(libraryFile, text)
        ' MyProject.Forms gives the default instance for the current thread, so each test run by
        ' UI.Run gets one that no earlier test touched.
        Dim library = MyProject.Forms.MyLibrary
        library.Show()
        ' Choose puts the file's path into the open file dialog. Answering fails the test if that
        ' dialog never opens and the answer is left unused.
        Dim shown = Answering(Sub() library.OpenToolStripMenuItem.PerformClick(), Choose(libraryFile))
        ' A caller that passes no list loses the messages. The error test passes one to read the
        ' message that the broken file raises.
        messages?.AddRange(shown)
        Return library
    End Function

    ''' <summary>
    ''' Cast throws if an item is not a String, which fails the test.
    ''' </summary>
    Private Shared Function Items(ByVal list As ListBox) As String()
        Return list.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Sub NewMakesAnEmptyLibraryFileAndEnablesEditing()
        UI.Run(Sub()
                   Dim library = MyProject.Forms.MyLibrary
                   library.Show()
                   ' No library file is open yet, so adding an album is expected to be off.
                   Assert.False(library.NewLibraryButton.Enabled)
                   ' Answers are used in the order the dialogs open: the folder first, then the
                   ' file name typed into the input box.
                   Dim messages = Answering(Sub() library.NewToolStripMenuItem.PerformClick(), Choose(folder), Type("mine.lib"))
                   Assert.Equal("Video Library " & folder & "\mine.lib", library.Text)
                   ' Trim lets the new file hold only white space or line ends.
                   Assert.Equal("", File.ReadAllText(Path.Combine(folder, "mine.lib")).Trim())
                   Assert.StartsWith("New Library File has been created", messages.Single())
                   Assert.True(library.NewLibraryButton.Enabled AndAlso library.AddVideoFromLibraryButton.Enabled AndAlso library.SaveToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub NewWithTheFileNameCancelledOrTheFileNotMadeKeepsTheOpenLibrary()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' Cancelling the name box is expected to show no message and change nothing.
                   ' Answering still asserts that both answers were used, so the folder dialog did
                   ' open.
                   Assert.Empty(Answering(Sub() library.NewToolStripMenuItem.PerformClick(), Choose(folder), Type(Nothing)))
                   ' The folder named gone is never created, so making the file in it fails, and
                   ' the one message is the error.
                   Dim messages = Answering(Sub() library.NewToolStripMenuItem.PerformClick(), Choose(Path.Combine(folder, "gone")), Type("mine.lib"))
                   Assert.StartsWith("Couldn't create the library file", messages.Single())
                   ' The title and the later Save still point at the file opened first, and every
                   ' album and video read from it is still listed.
                   Assert.Equal("Video Library " & libraryFile, library.Text)
                   Assert.Equal("Saved the albums into library file " & libraryFile, Answering(Sub() library.SaveToolStripMenuItem.PerformClick()).Single())
                   Assert.Equal({"Guitar", "Bread", "Empty"}, Items(library.MyLibrariesListBox))
                   Assert.Equal({"Open Chords", "Strumming"}, Items(library.VideosInLibraryListBox))
                   library.MyLibrariesListBox.SelectedIndex = 1
                   Assert.Equal({"Sourdough"}, Items(library.VideosInLibraryListBox))
               End Sub)
    End Sub

    <Fact>
    Sub NewAlbumIsAddedAndSelected()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' The typed name is added after the three albums read from the file and becomes
                   ' the selected one, at index 3, with an empty video list.
                   Answering(Sub() library.NewLibraryButton.PerformClick(), Type("Blues"))
                   Assert.Equal({"Guitar", "Bread", "Empty", "Blues"}, Items(library.MyLibrariesListBox))
                   Assert.Equal(3, library.MyLibrariesListBox.SelectedIndex)
                   Assert.Empty(library.VideosInLibraryListBox.Items)
               End Sub)
    End Sub

    <Fact>
    Sub AnEmptyOrCancelledAlbumNameAddsNothing()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' An empty name presses OK and Nothing presses Cancel; neither adds an album.
                   Answering(Sub() library.NewLibraryButton.PerformClick(), Type(""))
                   Answering(Sub() library.NewLibraryButton.PerformClick(), Type(Nothing))
                   Assert.Equal({"Guitar", "Bread", "Empty"}, Items(library.MyLibrariesListBox))
               End Sub)
    End Sub

    <Fact>
    Sub OpenListsTheAlbumsAndTheFirstAlbumsVideos()
        UI.Run(Sub()
                   ' Opening selects the first album and its first video, so that video's
                   ' description shows and removing and saving are enabled.
                   Dim library = OpenLibrary()
                   Assert.Equal("Video Library " & libraryFile, library.Text)
                   Assert.Equal({"Guitar", "Bread", "Empty"}, Items(library.MyLibrariesListBox))
                   Assert.Equal({"Open Chords", "Strumming"}, Items(library.VideosInLibraryListBox))
                   Assert.Equal("The first chords", library.VideoDescTextbox.Text)
                   Assert.True(library.RemoveVideoButton.Enabled AndAlso library.SaveToolStripMenuItem.Enabled)
               End Sub)
    End Sub

    <Fact>
    Sub OpeningAFileWithAVideoBeforeAnyAlbumShowsItsMessage()
        UI.Run(Sub()
                   Dim messages As New List(Of String)
                   ' A tag line ahead of the first AlbumName line makes the whole file unreadable.
                   ' The test expects one message and no albums, although the rest is valid
                   ' LibraryText.
                   Dim library = OpenLibrary("VideoEmbeddedTag=" & Guitar & vbLf & LibraryText, messages)
                   Assert.StartsWith("The video's library file couldn't be read", messages.Single())
                   Assert.Empty(library.MyLibrariesListBox.Items)
               End Sub)
    End Sub

    <Fact>
    Sub SelectingAnAlbumListsItsVideosAndSelectingAVideoShowsItsDescription()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' Selecting Bread lists its one video and shows its description, so the first
                   ' video of a newly chosen album is selected too.
                   library.MyLibrariesListBox.SelectedIndex = 1
                   Assert.Equal({"Sourdough"}, Items(library.VideosInLibraryListBox))
                   Assert.Equal("Feeding a starter", library.VideoDescTextbox.Text)
                   library.MyLibrariesListBox.SelectedIndex = 0
                   library.VideosInLibraryListBox.SelectedIndex = 1
                   Assert.Equal("Steady patterns", library.VideoDescTextbox.Text)
               End Sub)
    End Sub

    <Fact>
    Sub SaveWritesBackEveryAlbumVideoAndTagThatOpenRead()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' Deleting the file before Save shows that Save rebuilds the whole text from
                   ' what Open read instead of copying the file. The comparison is exact apart
                   ' from line ends.
                   File.Delete(libraryFile)
                   Dim messages = Answering(Sub() library.SaveToolStripMenuItem.PerformClick())
                   Assert.Equal(LibraryText, File.ReadAllText(libraryFile).Replace(vbCrLf, vbLf))
                   Assert.Equal("Saved the albums into library file " & libraryFile, messages.Single())
               End Sub)
    End Sub

    <Fact>
    Sub RemoveVideoAndRemoveAlbumRemoveTheSelectedOnesFromTheSavedLibrary()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' Index 1 of Guitar is Strumming, and album index 1 is Bread. The saved lines
                   ' show both gone, and the Empty album is still written with no videos.
                   library.VideosInLibraryListBox.SelectedIndex = 1
                   library.RemoveVideoButton.PerformClick()
                   Assert.Equal({"Open Chords"}, Items(library.VideosInLibraryListBox))
                   library.MyLibrariesListBox.SelectedIndex = 1
                   library.RemoveLibraryButton.PerformClick()
                   Assert.Equal({"Guitar", "Empty"}, Items(library.MyLibrariesListBox))
                   Answering(Sub() library.SaveToolStripMenuItem.PerformClick())
                   Assert.Equal({"AlbumName=Guitar", "VideoName=Open Chords", "VideoDesc=The first chords", "VideoEmbeddedTag=" & Guitar, "AlbumName=Empty"},
                                File.ReadAllLines(libraryFile))
               End Sub)
    End Sub

    <Fact>
    Sub RemovingOrPlayingWithNothingSelectedShowsItsMessageAndRemovesNothing()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' The Empty album has no videos, so no video is selected for Remove or Play.
                   ' Index -1 then clears the album selection before Remove Album.
                   library.MyLibrariesListBox.SelectedIndex = 2
                   Assert.Equal({"Please select a video from Videos In Album to remove"}, Answering(Sub() library.RemoveVideoButton.PerformClick()))
                   library.MyLibrariesListBox.SelectedIndex = 2
                   Assert.Equal({"Please select a video from Videos In Album to play"}, Answering(Sub() library.PlayVideoFromLibraryButton.PerformClick()))
                   library.MyLibrariesListBox.SelectedIndex = -1
                   Assert.Equal({"Please select an album from My Albums"}, Answering(Sub() library.RemoveLibraryButton.PerformClick()))
                   Assert.Equal({"Guitar", "Bread", "Empty"}, Items(library.MyLibrariesListBox))
                   Assert.Equal({"Open Chords", "Strumming"}, Items(library.VideosInLibraryListBox))
                   ' OpenWindows counts only the visible windows of this thread, so seeing just
                   ' the library window shows that Play opened no player.
                   Assert.Equal({library}, OpenWindows())
               End Sub)
    End Sub

    <Fact>
    Sub PlaySelectedVideoOpensANewWindowSizedFromTheTag()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' With the selection unchanged, Play uses Open Chords, the first video of the
                   ' first album. Its window is titled with the video's name and sized from the
                   ' Guitar tag, 425+60 by 344+60.
                   library.PlayVideoFromLibraryButton.PerformClick()
                   Dim player = OpenWindows().Single(Function(f) f.Text = "Open Chords")
                   Assert.Equal({485, 404}, {player.Width, player.Height})
                   Assert.False(MyProject.Forms.VideoDialog.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub WithMultipleWindowsOffPlaySelectedVideoReusesVideoDialog()
        UI.Run(Sub()
                   Dim library = OpenLibrary()
                   ' The click goes to the default ValsaTiaForm, which is never shown. After it,
                   ' every play is expected to go to the one VideoDialog.
                   MyProject.Forms.ValsaTiaForm.EnableSimultaToolStripMenuItem.PerformClick()
                   library.PlayVideoFromLibraryButton.PerformClick()
                   Dim dialog = MyProject.Forms.VideoDialog
                   Assert.True(dialog.Visible)
                   library.VideosInLibraryListBox.SelectedIndex = 1
                   ' Strumming's tag, 480 by 385, is expected to resize the same dialog to 540 by
                   ' 445.
                   library.PlayVideoFromLibraryButton.PerformClick()
                   Assert.Same(dialog, MyProject.Forms.VideoDialog)
                   Assert.Equal({540, 445}, {dialog.Width, dialog.Height})
                   library.MyLibrariesListBox.SelectedIndex = 1
                   ' Bread's only video has a tag with no size, which gives 500 by 500.
                   library.PlayVideoFromLibraryButton.PerformClick()
                   Assert.Equal({500, 500}, {dialog.Width, dialog.Height})
                   ' Only the library window and the dialog are open, so no separate player window
                   ' appeared.
                   Assert.Equal({library, dialog}, OpenWindows())
               End Sub)
    End Sub
End Class

' Keeps named video albums in memory, shows them in two list boxes, and saves or loads them as a
' plain-text library file. The libraries list holds one VideoLibStructure per album, in the same
' order as MyLibrariesListBox. While an album is selected, its videos list matches
' VideosInLibraryListBox index for index, so the handlers find data by list box position. New or
' Open must run first, because they set currentFileName and enable the controls that Load
' disables. Videos are added from ValsaTiaForm's two browsers and played by placing their embedded
' tag in a WebBrowser.
Imports System.IO

Public Class MyLibrary

    'this will hold the current file name
    Dim currentFileName As String

    ''' <summary>
    ''' Holds boxed VideoLibStructure values, where element i is the album shown as item i of
    ''' MyLibrariesListBox; adding or removing an album must change both at the same index.
    ''' </summary>
    Dim libraries As ArrayList

    ''' <summary>
    ''' One video record, which the save file stores as three lines in the fixed order VideoName,
    ''' VideoDesc, VideoEmbeddedTag.
    ''' </summary>
    Public Structure VideoDataStructure
        Dim VideoName As String
        Dim VideoDesc As String
        Dim VideoEmbeddedTag As String
    End Structure

    ''' <summary>
    ''' Being a Structure, a copy read from libraries is a separate value, but its videos field
    ''' still refers to the same ArrayList, so adding to or removing from var.videos changes the
    ''' stored album.
    ''' </summary>
    Public Structure VideoLibStructure
        Dim LibraryName As String
        Dim videos As ArrayList 'arraylist of VideoDataStructure
    End Structure

    ''' <summary>
    ''' Every editing control and Save stay off until New or Open has given the form a file and a
    ''' fresh album list.
    ''' </summary>
    Private Sub MyLibrary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        libraries = New ArrayList

        SaveToolStripMenuItem.Enabled = False
        NewLibraryButton.Enabled = False
        RemoveLibraryButton.Enabled = False
        RemoveVideoButton.Enabled = False
        PlayVideoFromLibraryButton.Enabled = False
        AddVideoFromLibraryButton.Enabled = False

    End Sub

    Private Sub NewLibraryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewLibraryButton.Click
        Dim newAlbumName As String
        ' InputBox returns an empty string on Cancel, and VB's string comparison treats that as
        ' equal to Nothing, so Cancel and an empty name both add nothing.
        newAlbumName = InputBox("Enter the new album name", "New Album Name")

        If newAlbumName <> Nothing Then
            ' The list box item and the libraries entry are added together, so both grow by one at
            ' the same index.
            MyLibrariesListBox.Items.Add(newAlbumName)
            Dim var As VideoLibStructure
            var.LibraryName = newAlbumName
            var.videos = New ArrayList
            libraries.Add(var)

            If MyLibrariesListBox.Items.Count > 0 Then
                ' IndexOf returns the first match, so with duplicate names the earlier album gets
                ' selected; changing the selection raises MyLibrariesListBox_SelectedIndexChanged,
                ' which refills the videos list.
                MyLibrariesListBox.SelectedIndex = MyLibrariesListBox.Items.IndexOf(newAlbumName)
            End If

            If VideosInLibraryListBox.Items.Count > 0 Then
                VideosInLibraryListBox.SelectedIndex = 0
            End If
        End If

    End Sub

    Private Sub RemoveLibraryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveLibraryButton.Click
        If MyLibrariesListBox.SelectedIndex <> -1 Then
            Dim ind As Integer
            ind = MyLibrariesListBox.SelectedIndex
            ' The same index is removed from the list box and from libraries, which keeps the two
            ' aligned.
            MyLibrariesListBox.Items.RemoveAt(ind)
            libraries.RemoveAt(ind)
            VideosInLibraryListBox.Items.Clear()
        Else
            MsgBox("Please select an album from My Albums", MsgBoxStyle.Exclamation)
        End If

        If MyLibrariesListBox.Items.Count > 0 Then
            ' Selecting the first remaining album triggers the album selection handler, which
            ' refills the videos list that was just cleared.
            MyLibrariesListBox.SelectedIndex = 0
        End If

        If VideosInLibraryListBox.Items.Count > 0 Then
            VideosInLibraryListBox.SelectedIndex = 0
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Dim writer As System.IO.StreamWriter

        Try
            ' Passing False overwrites the file, so each save writes the whole in-memory library
            ' again.
            writer = New StreamWriter(currentFileName, False)
            Dim vidLib As VideoLibStructure
            Dim vidData As VideoDataStructure
            For i = 0 To libraries.Count - 1
                vidLib = libraries.Item(i)
                ' Each album is written as one AlbumName line followed by three lines per video;
                ' LoadMyLibraries relies on this order.
                writer.WriteLine("AlbumName=" & vidLib.LibraryName)
                For n = 0 To vidLib.videos.Count - 1
                    vidData = vidLib.videos.Item(n)
                    writer.WriteLine("VideoName=" & vidData.VideoName)
                    ' a line break would end the description when the file is read back
                    writer.WriteLine("VideoDesc=" & Replace(Replace(Replace(vidData.VideoDesc, vbCrLf, " "), vbCr, " "), vbLf, " "))
                    writer.WriteLine("VideoEmbeddedTag=" & vidData.VideoEmbeddedTag)
                Next
            Next

            writer.Flush()
            writer.Close()

            MsgBox("Saved the albums into library file " & currentFileName, MsgBoxStyle.Information)

        Catch ex As Exception
            MsgBox("The video's library file couldn't be written please check permissions on " & currentFileName, MsgBoxStyle.Exclamation, "Library file access problem")
        End Try

    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' Keeps the file that is open now, so it can be restored if creating the new file fails.
        Dim openFileName As String = currentFileName
        Try
            'declaring a string variable for the user input
            Dim newFileName As String
            Dim directoryPath As String

            'declaring the stream writer object
            Dim sw As System.IO.StreamWriter

            'declaring the folder dialog
            Dim newFileDialog As New FolderBrowserDialog
            'displaying the dialog
            Dim selectedFolder As DialogResult = newFileDialog.ShowDialog()

            If selectedFolder = System.Windows.Forms.DialogResult.OK Then
                ' The file name is added straight after the folder with no extension: folder
                ' C:\Videos and name clips give C:\Videos\clips.
                directoryPath = newFileDialog.SelectedPath & "\"
                'displaying in the input box, the result is stored in newFileName variable
                newFileName = InputBox("Enter the new file name", "New File Name")
                ' a cancelled or empty name keeps the library that is open
                If newFileName = Nothing Then
                    Exit Sub
                End If
                currentFileName = ""
                'saving the file name with selected directory
                currentFileName = directoryPath & newFileName
                sw = New StreamWriter(currentFileName, False)

                'putting an empty line that gets overwritten when the next save is conducted
                sw.WriteLine("")

                'closing the file for write access and it releases the file handle
                sw.Flush()
                sw.Close()

                MsgBox("New Library File has been created in " & currentFileName, MsgBoxStyle.Information)
                ' the lists are cleared with libraries, once the file is made, so that they stay aligned
                MyLibrariesListBox.Items.Clear()
                VideosInLibraryListBox.Items.Clear()
                libraries = New ArrayList
                Text = "Video Library " & currentFileName
                NewLibraryButton.Enabled = True
                RemoveLibraryButton.Enabled = True
                RemoveVideoButton.Enabled = True
                PlayVideoFromLibraryButton.Enabled = True
                AddVideoFromLibraryButton.Enabled = True
                SaveToolStripMenuItem.Enabled = True
            Else
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox("Couldn't create the library file please check permissions on " & currentFileName, MsgBoxStyle.Exclamation, "Library file not found")
            ' the library that is open is still saved to its own file
            currentFileName = openFileName
        End Try
    End Sub

    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripMenuItem.Click
        Dim openFileDialog As New OpenFileDialog
        Dim selectedFile As DialogResult = openFileDialog.ShowDialog()

        If selectedFile = System.Windows.Forms.DialogResult.OK Then
            currentFileName = openFileDialog.FileName
            ' LoadMyLibraries also replaces libraries itself; after a failed read, libraries is
            ' left empty or partly filled and the list boxes show that.
            libraries = New ArrayList
            LoadMyLibraries(openFileDialog.FileName)
            MyLibrariesListBox.Items.Clear()
            VideosInLibraryListBox.Items.Clear()

            ' The caption is set after loading because LoadMyLibraries uses the form's Text
            ' property to hold each line it reads.
            Text = "Video Library " & currentFileName
            Dim vidLib As VideoLibStructure
            Dim vidData As VideoDataStructure

            If libraries.Count >= 1 Then
                For i = 0 To libraries.Count - 1
                    vidLib = libraries.Item(i)
                    MyLibrariesListBox.Items.Add(vidLib.LibraryName)
                    ' Only the first album's videos are listed, because the first album is the one
                    ' selected below.
                    If i = 0 Then
                        For n = 0 To vidLib.videos.Count - 1
                            vidData = vidLib.videos.Item(n)
                            VideosInLibraryListBox.Items.Add(vidData.VideoName)
                        Next
                    End If
                Next
            End If

            If MyLibrariesListBox.Items.Count > 0 Then
                ' This can raise the album selection handler, which rebuilds the videos list from
                ' libraries in the same way.
                MyLibrariesListBox.SelectedIndex = 0
            End If

            If VideosInLibraryListBox.Items.Count > 0 Then
                VideosInLibraryListBox.SelectedIndex = 0
            End If

            NewLibraryButton.Enabled = True
            RemoveLibraryButton.Enabled = True
            RemoveVideoButton.Enabled = True
            PlayVideoFromLibraryButton.Enabled = True
            AddVideoFromLibraryButton.Enabled = True
            SaveToolStripMenuItem.Enabled = True
        Else
            Exit Sub
        End If

    End Sub
    Private Sub LoadMyLibraries(ByVal filename As String)
        Dim varVid As VideoDataStructure
        Dim vidLib As VideoLibStructure
        Dim counter As Integer
        counter = 0

        ' Starting from an empty list means a failed read never mixes the old albums with the new
        ' ones.
        libraries = New ArrayList
        Dim reader As StreamReader = Nothing
        Try
            Dim stream As IO.FileStream
            stream = New FileStream(filename, FileMode.Open, FileAccess.Read)
            reader = New StreamReader(stream)
            reader.BaseStream.Seek(0, SeekOrigin.Begin)
            While reader.Peek > -1
                ' Text here is the form's caption, used to hold the current line; the caller sets
                ' the caption again afterwards.
                Text = reader.ReadLine

                ' The prefix checks are tried in this order, and Substring assumes the key starts
                ' the line: "AlbumName=" and "VideoName=" are 10 characters long, and
                ' "VideoEmbeddedTag=" is 17.
                If Text.Contains("AlbumName=") Then
                    counter = counter + 1
                    ' Reaching a new AlbumName line means the previous album is complete, so it is
                    ' stored; the first time, there is no previous album.
                    If counter <> 1 Then
                        libraries.Add(vidLib)
                    End If
                    vidLib = New VideoLibStructure
                    vidLib.LibraryName = Text.Substring(10)
                    vidLib.videos = New ArrayList

                ElseIf Text.Contains("VideoName=") Then
                    varVid = New VideoDataStructure
                    varVid.VideoName = Text.Substring(10)

                ElseIf Text.Contains("VideoDesc=") Then
                    varVid.VideoDesc = Text.Substring(10)

                ElseIf Text.Contains("VideoEmbeddedTag=") Then
                    varVid.VideoEmbeddedTag = Text.Substring(17)
                    ' A video is stored only when its tag line is read, so its Name, Desc and Tag
                    ' lines must come in that order; adding the structure stores a copy of it.
                    vidLib.videos.Add(varVid)
                End If

            End While

            ' The last album has no AlbumName line after it, so it is added here; if no album was
            ' read, LibraryName is Nothing, which compares equal to "", and nothing is added.
            If vidLib.LibraryName <> "" Then

                libraries.Add(vidLib)
            End If

            reader.Close()

        Catch exFile As FileNotFoundException
            MsgBox("The video's library file couldn't be located under the folder.", MsgBoxStyle.Exclamation, "Library file not found")
        Catch ex As Exception
            MsgBox("The video's library file couldn't be read please check its lines and permissions on " & filename, MsgBoxStyle.Exclamation, "Library file access problem")
        Finally
            ' The Finally block closes the reader on every path, including after a read error.
            If reader IsNot Nothing Then
                reader.Close()
            End If
        End Try

    End Sub

    Private Sub AddVideoFromLibraryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddVideoFromLibraryButton.Click
        Dim embedTagForBrowse1, embedTagForBrowse2 As String
        Dim vdata1, vdata2 As VideoDataStructure

        If MyLibrariesListBox.SelectedIndex = -1 Then

            If MyLibrariesListBox.Items.Count = 0 Then
                MsgBox("Please create an album to add videos", MsgBoxStyle.Exclamation)
            Else
                MsgBox("Please choose an album from My Albums listbox to add videos", MsgBoxStyle.Exclamation)
            End If

            Exit Sub
        End If

        Dim browse1VideoTitle As String
        Dim browse2VideoTitle As String
        Dim browse1VideoDesc As String
        Dim browse2VideoDesc As String

        'handling the two browsers within the Dorvilio - we basically need the video information
        browse1VideoTitle = ValsaTiaForm.browser1VideoTitle
        browse2VideoTitle = ValsaTiaForm.browser2VideoTitle
        ' Both browser titles must be non-empty, because the handler always adds two videos
        ' together.
        If browse1VideoTitle = Nothing Or browse2VideoTitle = Nothing Then
            MsgBox("Please perform video search in ValsaTia and once you come up with videos, you can use this button. Now let me activate the ValsaTia so that you can search for videos.", MsgBoxStyle.Exclamation)
            ValsaTiaForm.Focus()
            Exit Sub
        End If


        embedTagForBrowse1 = ValsaTiaForm.embedStringForBrowser1
        browse1VideoTitle = ValsaTiaForm.browser1VideoTitle
        browse1VideoDesc = ValsaTiaForm.browser1VideoDesc

        vdata1.VideoName = browse1VideoTitle
        vdata1.VideoDesc = browse1VideoDesc
        vdata1.VideoEmbeddedTag = embedTagForBrowse1

        embedTagForBrowse2 = ValsaTiaForm.embedStringForBrowser2
        browse2VideoTitle = ValsaTiaForm.browser2VideoTitle
        browse2VideoDesc = ValsaTiaForm.browser2VideoDesc

        vdata2.VideoName = browse2VideoTitle
        vdata2.VideoDesc = browse2VideoDesc
        vdata2.VideoEmbeddedTag = embedTagForBrowse2

        Dim var As VideoLibStructure
        ' The copy shares the stored album's videos ArrayList, so the two Add calls below change
        ' the album kept in libraries.
        var = libraries.Item(MyLibrariesListBox.SelectedIndex)
        var.videos.Add(vdata1)
        var.videos.Add(vdata2)

        If browse1VideoTitle <> Nothing Then
            VideosInLibraryListBox.Items.Add(browse1VideoTitle)
        End If

        If browse2VideoTitle <> Nothing Then
            VideosInLibraryListBox.Items.Add(browse2VideoTitle)
        End If

        If MyLibrariesListBox.Items.Count > 0 Then
            ' Selecting the first album triggers the selection handler whenever that changes the
            ' selected index, and the handler rebuilds the videos list from libraries.
            MyLibrariesListBox.SelectedIndex = 0
        End If

        If VideosInLibraryListBox.Items.Count > 0 Then
            VideosInLibraryListBox.SelectedIndex = 0
        End If

    End Sub

    Private Sub MyLibrariesListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyLibrariesListBox.SelectedIndexChanged
        ' Stops when there is no selection (-1, for example after Items.Clear) or the index is
        ' past libraries, so the Item lookup below stays in range.
        If MyLibrariesListBox.SelectedIndex > (libraries.Count - 1) Or MyLibrariesListBox.SelectedIndex < 0 Then
            Exit Sub
        End If

        Dim var As VideoLibStructure = libraries.Item(MyLibrariesListBox.SelectedIndex)
        Dim vidData As VideoDataStructure


        ' The list is refilled in the order of var.videos, which is why a list box index can be
        ' used as an index into videos.
        VideosInLibraryListBox.Items.Clear()
        For i = 0 To var.videos.Count - 1
            vidData = var.videos.Item(i)
            VideosInLibraryListBox.Items.Add(vidData.VideoName)
        Next

        If VideosInLibraryListBox.Items.Count > 0 Then
            VideosInLibraryListBox.SelectedIndex = 0
        End If

    End Sub

    Private Sub RemoveVideoButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveVideoButton.Click
        If VideosInLibraryListBox.SelectedIndex <> -1 Then
            Dim vidIndex As Integer = VideosInLibraryListBox.SelectedIndex
            ' With Or and And, VB evaluates both sides, so the range is checked as a whole before
            ' libraries.Item is used.
            If MyLibrariesListBox.SelectedIndex <= (libraries.Count - 1) And MyLibrariesListBox.SelectedIndex >= 0 Then
                Dim var As VideoLibStructure = libraries.Item(MyLibrariesListBox.SelectedIndex)
                ' Removes the video from the shared ArrayList and the list box at the same index,
                ' so the two stay aligned.
                var.videos.RemoveAt(vidIndex)
                VideosInLibraryListBox.Items.RemoveAt(vidIndex)
            Else
                MsgBox("Please select the album from My Albums", MsgBoxStyle.Exclamation)
            End If

        Else
            MsgBox("Please select a video from Videos In Album to remove", MsgBoxStyle.Exclamation)
        End If

        If MyLibrariesListBox.Items.Count > 0 Then
            MyLibrariesListBox.SelectedIndex = 0
        End If

        If VideosInLibraryListBox.Items.Count > 0 Then
            VideosInLibraryListBox.SelectedIndex = 0
        End If

    End Sub

    Private Sub PlayVideoFromLibraryButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PlayVideoFromLibraryButton.Click
        If VideosInLibraryListBox.SelectedIndex <> -1 Then
            Dim vidIndex As Integer = VideosInLibraryListBox.SelectedIndex
            If MyLibrariesListBox.SelectedIndex <= (libraries.Count - 1) And MyLibrariesListBox.SelectedIndex >= 0 Then
                Dim var As VideoLibStructure = libraries.Item(MyLibrariesListBox.SelectedIndex)
                Dim vid As VideoDataStructure = var.videos.Item(vidIndex)
                ' When the menu item on ValsaTiaForm is checked, each play opens its own new form;
                ' otherwise the single VideoDialog form is reused, and its content is replaced.
                If ValsaTiaForm.EnableSimultaToolStripMenuItem.Checked = True Then
                    Dim newForm As Form = New Form

                    newForm.Height = 414
                    newForm.Width = 368
                    newForm.Text = vid.VideoName

                    'creating an instance of the WebBrowser object
                    Dim webBrowser2 As New WebBrowser
                    webBrowser2.Height = 500
                    webBrowser2.Width = 490
                    'adding the browser object to the new form
                    newForm.Controls.Add(webBrowser2)

                    Dim embedTag As String
                    embedTag = vid.VideoEmbeddedTag

                    'sizing the webpage to the size of the actual video before displaying it
                    SetTheBrowseSize(newForm, embedTag)

                    webBrowser2.DocumentText = "<html><body bgcolor=""99CCFF"">" & embedTag & "</body></html>"

                    newForm.Show()
                Else

                    Dim embedTag As String
                    embedTag = vid.VideoEmbeddedTag
                    SetTheBrowseSize(VideoDialog, embedTag)
                    VideoDialog.WebBrowser.DocumentText = "<html><body bgcolor=""99CCFF"">" & embedTag & "</body></html>"
                    VideoDialog.Show()

                End If
            Else
                MsgBox("Please select the album from My Albums", MsgBoxStyle.Exclamation)
            End If

        Else
            MsgBox("Please select a video from Videos In Album to play", MsgBoxStyle.Exclamation)
        End If
    End Sub


    'resizing the browser size to video's size
    Private Sub SetTheBrowseSize(ByVal currentForm As System.Windows.Forms.Form, ByVal embedTagString As String)

        Try
            Dim browserWidth, browserHeight As String

            'code for extracting the correct browser size
            browserWidth = embedTagString.Substring(embedTagString.IndexOf("width="" ") + 8)
            browserWidth = browserWidth.Substring(0, (browserWidth.IndexOf("""")))

            ' height=" with its trailing space is 9 characters; for example, height=" 350" gives
            ' "350".
            browserHeight = embedTagString.Substring(embedTagString.IndexOf("height="" ") + 9)
            browserHeight = browserHeight.Substring(0, (browserHeight.IndexOf("""")))

            ' The numeric string is converted implicitly, and 60 is added for the window frame: a
            ' 425 by 350 tag gives a 485 by 410 form.
            currentForm.Width = browserWidth + 60
            currentForm.Height = browserHeight + 60

        Catch ex As Exception
            'setting some default browser size in case of failure
            currentForm.Width = 500
            currentForm.Height = 500
        End Try

    End Sub

    Private Sub VideosInLibraryListBox_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VideosInLibraryListBox.SelectedIndexChanged
        If VideosInLibraryListBox.SelectedIndex <> -1 Then
            Dim vidIndex As Integer = VideosInLibraryListBox.SelectedIndex
            ' This runs while the album handler refills the list, so the album index is
            ' range-checked before the description is read from the same position in videos.
            If MyLibrariesListBox.SelectedIndex <= (libraries.Count - 1) And MyLibrariesListBox.SelectedIndex >= 0 Then
                Dim var As VideoLibStructure = libraries.Item(MyLibrariesListBox.SelectedIndex)
                Dim vid As VideoDataStructure = var.videos.Item(vidIndex)
                VideoDescTextbox.Text = vid.VideoDesc
            End If
        End If
    End Sub
End Class

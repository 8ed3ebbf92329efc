''' <summary>
''' Checks the program's start, the menu item that opens the library window and the About window.
''' Each test runs inside UI.Run, so the default forms belong to that test's own thread.
''' </summary>
Public Class StartTests

    <Fact>
    Sub TheProgramsStartShowsTheDefaultValsaTiaFormAsItsOnlyWindow()
        UI.Run(Sub()
                   Dim shown As New List(Of Form)
                   Dim isDefaultInstance As Boolean
                   ' Invoke below returns only once the program's message loop ends. This timer
                   ' fires inside that loop, records the visible windows and closes the first one,
                   ' which the test relies on to end the run.
                   Dim timer As New Timer With {.Interval = 100}
                   AddHandler timer.Tick, Sub()
                                              timer.Stop()
                                              shown.AddRange(MyProject.Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible))
                                              isDefaultInstance = shown(0) Is MyProject.Forms.ValsaTiaForm
                                              shown(0).Close()
                                          End Sub
                   timer.Start()
                   ' The entry point takes the command line as one string array, so the argument
                   ' array wraps an empty one.
                   GetType(ValsaTiaForm).Assembly.EntryPoint.Invoke(Nothing, {New String() {}})
                   Assert.Equal("ValsaTia", shown.Single().Text)
                   Assert.True(isDefaultInstance)
               End Sub)
    End Sub

    <Fact>
    Sub MyLibrariesOpensTheLibraryWindow()
        UI.Run(Sub()
                   MyProject.Forms.ValsaTiaForm.ShowMyLibrariesToolStripMenuItem.PerformClick()
                   Assert.True(MyProject.Forms.MyLibrary.Visible)
               End Sub)
    End Sub

    <Fact>
    Sub AboutShowsTheNameAndVersionAndOkClosesIt()
        UI.Run(Sub()
                   MyProject.Forms.ValsaTiaForm.AboutToolStripMenuItem1.PerformClick()
                   Dim about = MyProject.Forms.AboutForm
                   Assert.True(about.Visible)
                   Assert.Equal("About ValsaTia", about.Text)
                   Assert.Equal("ValsaTia", about.NameLabel.Text)
                   Assert.Equal("Version " & MyProject.Application.Info.Version.ToString(), about.VersionLabel.Text)
                   about.OKButton.PerformClick()
                   Assert.True(about.IsDisposed)
               End Sub)
    End Sub
End Class

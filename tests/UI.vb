<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, so that it starts with new default form instances (My.Forms
''' keeps one set a thread), and answers the modal dialogs that the program opens on that thread.
''' </summary>
Module UI
    Private ReadOnly Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Sub Run(ByVal test As Action)
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(Sub()
                                                 Try
                                                     test()
                                                 Catch ex As Exception
                                                     failure = ex
                                                 Finally
                                                     For Each form In Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.InvokeRequired).ToList()
                                                         form.Dispose()
                                                     Next
                                                 End Try
                                             End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>The windows shown from this test's thread.</summary>
    Function OpenWindows() As Form()
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible AndAlso Not f.InvokeRequired).ToArray()
    End Function

    ''' <summary>
    ''' Runs act while a timer answers each modal dialog that it opens: a message box is read and
    ''' closed, any other dialog takes the next answer, or is cancelled when none is left. Returns the
    ''' messages shown.
    ''' </summary>
    Function Answering(ByVal act As Action, ByVal ParamArray answers As Action(Of Form)()) As List(Of String)
        Dim messages As New List(Of String)
        Dim pending As New Queue(Of Action(Of Form))(answers)
        Dim answered As New HashSet(Of Form)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick, Sub()
                                       For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal AndAlso answered.Add(f)).ToList()
                                           If dialog.GetType().Name = "MessageBoxForm" Then
                                               messages.Add(dialog.GetType().GetField("msgbox_text", Hidden).GetValue(dialog))
                                               dialog.DialogResult = DialogResult.OK
                                           ElseIf pending.Count = 0 Then
                                               dialog.DialogResult = DialogResult.Cancel
                                           Else
                                               pending.Dequeue()(dialog)
                                           End If
                                       Next
                                   End Sub
            timer.Start()
            act()
        End Using
        Assert.Empty(pending)
        Return messages
    End Function

    ''' <summary>Types text into an InputBox and presses OK, or Cancel where text is Nothing.</summary>
    Function Type(ByVal text As String) As Action(Of Form)
        Return Sub(dialog)
                   dialog.Controls.OfType(Of TextBox)().First().Text = text
                   Press(dialog, If(text Is Nothing, "Cancel", "OK"))
               End Sub
    End Function

    ''' <summary>
    ''' Chooses a folder in a folder dialog, or a file in an open file dialog. Mono's file dialog hangs
    ''' when Open is pressed while it still draws thumbnails of the images in its folder: the tests'
    ''' folders hold none.
    ''' </summary>
    Function Choose(ByVal path As String) As Action(Of Form)
        Return Sub(dialog)
                   Dim owner = dialog.GetType().GetField("owner", Hidden).GetValue(dialog)
                   If TypeOf owner Is FolderBrowserDialog Then
                       CType(owner, FolderBrowserDialog).SelectedPath = path
                       Press(dialog, "OK")
                   Else
                       CType(GetType(FileDialog).GetField("fileNameComboBox", Hidden).GetValue(owner), ComboBox).Text = path
                       Press(dialog, "Open")
                   End If
               End Sub
    End Function

    Private Sub Press(ByVal dialog As Form, ByVal caption As String)
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = caption).PerformClick()
    End Sub
End Module

Namespace My

    Partial Friend Class MyApplication

        'The default instance is the main form, so MyLibrary reads the results from the same window.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.DalteRel.ValsaTiaForm
        End Sub
    End Class
End Namespace

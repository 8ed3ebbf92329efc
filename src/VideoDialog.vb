''' <summary>
''' Handles the WebBrowser's document-completed event, but the handler takes no action.
''' </summary>
Public Class VideoDialog

    Private Sub WebBrowser_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser.DocumentCompleted

    End Sub
End Class

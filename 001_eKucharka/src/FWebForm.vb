''' <summary>
''' Hosts a web browser and shows each finished page's title as the form caption.
''' </summary>
Public Class FWebForm

    Private Sub WeBrowserFRM_DocumentCompleted(ByVal sender As System.Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WeBrowserFRM.DocumentCompleted
        Me.Text = WeBrowserFRM.DocumentTitle
    End Sub

End Class

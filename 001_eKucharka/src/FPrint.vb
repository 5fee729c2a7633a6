''' <summary>
''' Opens the print and print-preview dialogs for the page shown in the form's WebBrowser control,
''' and localizes the form on load.
''' </summary>
Public Class FPrint

    Private Sub FPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localization runs only while the caption is still "_Vytisknout".
        If Me.Text = "_Vytisknout" Then LokalForm(Me)
    End Sub

    Private Sub Print_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Print_Button.Click
        WebBrowser.ShowPrintDialog()
    End Sub

    Private Sub Preview_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Preview_Button.Click
        WebBrowser.ShowPrintPreviewDialog()
    End Sub
End Class

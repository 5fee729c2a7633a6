Partial Public Class FMain

    ' The cooking timer and the two converters of the toolbar, as in the full view (FView).
    Private Sub ButtonTool_Minutka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Minutka.Click
        ' The cooking timer is a separate program, started through mRunFile by its file name
        ' alone.
        mRunFile("eCookTimer.exe")
    End Sub

    Private Sub ButtonTool_Minutka_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Minutka.MouseEnter
        ' Hover pair 20/21 of Pict_ToolMain2: the odd index is shown on enter and the even one on
        ' leave, as for the other toolbar buttons.
        ButtonTool_Minutka.Image = Pict_ToolMain2.Images(21)
    End Sub

    Private Sub ButtonTool_Minutka_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Minutka.MouseLeave
        ButtonTool_Minutka.Image = Pict_ToolMain2.Images(20)
    End Sub

    Private Sub ButtonTool_Convert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Convert.Click
        ' The unit converter belongs to FView and is given the main window's preview browser
        ' FHtml.
        FView.ConvertUnitFrom(FHtml)
    End Sub

    Private Sub ButtonTool_Convert_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Convert.MouseEnter
        ' Hover pair 30/31 of Pict_ToolMain2, and the leave handler restores 30.
        ButtonTool_Convert.Image = Pict_ToolMain2.Images(31)
    End Sub

    Private Sub ButtonTool_Convert_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Convert.MouseLeave
        ButtonTool_Convert.Image = Pict_ToolMain2.Images(30)
    End Sub

    Private Sub ButtonTool_ConvertBody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_ConvertBody.Click
        ' ShowDialog is modal, so ShowPreviewRecipe refreshes the preview only after the converter
        ' dialog has closed.
        FConvertRecipe.ShowDialog()
        ShowPreviewRecipe()
    End Sub

    Private Sub ButtonTool_ConvertBody_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_ConvertBody.MouseEnter
        ' Hover pair 33/34 of Pict_ToolMain2, the pair after the Convert pair 30/31 with 32
        ' skipped.
        ButtonTool_ConvertBody.Image = Pict_ToolMain2.Images(34)
    End Sub

    Private Sub ButtonTool_ConvertBody_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_ConvertBody.MouseLeave
        ButtonTool_ConvertBody.Image = Pict_ToolMain2.Images(33)
    End Sub

End Class

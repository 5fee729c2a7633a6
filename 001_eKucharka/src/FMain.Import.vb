Partial Public Class FMain

    ' Recipe packs from the toolbar (FImportPackageRecipes, as ClickInfo and the tools page open it).
    ' Hover pair 14/15 of Pict_ToolMain2, between Print (12/13) and Export (16/17).
    Private Sub ButtonTool_Import_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Import.Click
        FImportPackageRecipes.ShowDialog()
    End Sub

    Private Sub ButtonTool_Import_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Import.MouseEnter
        ButtonTool_Import.Image = Pict_ToolMain2.Images(15)
    End Sub

    Private Sub ButtonTool_Import_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Import.MouseLeave
        ButtonTool_Import.Image = Pict_ToolMain2.Images(14)
    End Sub

    ' The start's background work done, the one-shot online checks of FTUpdate_Tick follow.
    Private Sub FMainWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles FMainWorker.RunWorkerCompleted
        FTUpdate.Start()
    End Sub

    ''' <summary>
    ''' The calendar reminder CallendarTry prepares (mBackPicture(2), the date in mBackbroundLabel2Text),
    ''' under the banner: PictureBox13 with the banner's icon and Label5.
    ''' </summary>
    Private Sub ShowCallendarReminder()
        PictureBox13.Image = PictureBox10.Image
        PictureBox13.Visible = mBackPicture(2)
        Label5.Text = Lng("CAL00038") & ": " & mBackbroundLabel2Text
        Label5.Visible = mBackPicture(2)
    End Sub

End Class

Partial Public Class FMain

    Private Sub FCIsPicture_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FCIsPicture.CheckedChanged

        If FCIsPicture.CheckState = Windows.Forms.CheckState.Checked Then
            Main.App.OmezeniIsPicture = True
        Else
            Main.App.OmezeniIsPicture = False
        End If

        NodeSelect(True, False)
    End Sub

    Private Sub FBPokrocileHledani_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FBPokrocileHledani.LinkClicked
        FSearch.ShowDialog()
    End Sub

    ''' <summary>
    ''' Style 1 loads picture thumbnails into the rows (LoadMainGrid, 130 px); styles 0 and 2 take
    ''' the saved column widths (NacteniSirkySloupcu), which only style 2 saves.
    ''' </summary>
    Private Sub FSGridStyle_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FSGridStyle.SelectedIndexChanged

        If FSGridStyle.SelectedIndex = 1 Then
            Main.App.MainGridHeight = 130
            FGrid.Columns(8).Width = 130
        Else
            Main.App.MainGridHeight = 19
            NacteniSirkySloupcu(FGrid)
        End If

        ' At start (FMain_Load) the style is only applied; the list is not loaded.
        If Not Main.KucharkaNotReady Then NodeSelect(True, False)
    End Sub

    Private Sub FTView_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTView.Tick
        ' No preview while the list loads; the next selection change starts the timer again.
        FTView.Stop()
        If Not Main.NoAutoChangePreview Then ShowPreviewRecipe()
    End Sub

    Private Sub FTabsMain_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTabsMain.SelectedIndexChanged
        ' As the Recipes button (PictureBox8_Click).
        If FTabsMain.SelectedIndex = 0 Then
            GroupBox_ImportHtml.Visible = False
            If (FGrid.RowCount = 0 And App.ShowAllRecipes And Not Main.KucharkaNotReady) Then
                NodeSelect(True, False)
            End If
        End If
    End Sub

    Private Sub ToolPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolPanel.Resize
        ButtonTool_Up.Left = ToolPanel.Width - 99
        ButtonTool_Center.Left = ToolPanel.Width - 68
        ButtonTool_Down.Left = ToolPanel.Width - 37
    End Sub

End Class

Partial Public Class FMain

    Private Sub PřidatDoNákupníhoLístkuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PřidatDoNákupníhoLístkuToolStripMenuItem.Click
        ' This is the same call as ButtonTool_Bin_Click, so the menu item and the toolbar button
        ' behave alike.
        mAddShoppingList(True)
    End Sub

    Private Sub PřidatDoKalendářeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PřidatDoKalendářeToolStripMenuItem.Click
        ' Adding the recipe to the calendar is left entirely to mAddCalendar, and this handler
        ' checks nothing first.
        mAddCalendar()
    End Sub

    '-----------------------------------------------
    Private Sub ButtonTool_Print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Print.Click, VytisknoutToolStripMenuItem.Click
        ' The current row is printed, as Ctrl+P in FGrid_KeyDown does.
        If mIndexCellGrid(FGrid) Then
            ' mGridRowIndex is read only after mIndexCellGrid has returned True. A row whose
            ' column 0 rID is empty is skipped, so nothing is printed for it.
            If FGrid.Item(0, mGridRowIndex).Value <> "" Then PrintRecipe(CStr(FGrid.Item(0, mGridRowIndex).Value))
        End If
    End Sub

    Private Sub ButtonTool_Print_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Print.MouseEnter
        ' Hover pair 12/13 of Pict_ToolMain2, read here through Images.Item.
        ButtonTool_Print.Image = Pict_ToolMain2.Images.Item(13)
    End Sub

    Private Sub ButtonTool_Print_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Print.MouseLeave
        ButtonTool_Print.Image = Pict_ToolMain2.Images.Item(12)
    End Sub

    '-----------------------------------------------
    Private Sub PictureBox12_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.MouseLeave, Label4.MouseLeave
        ' This handler is shared with Label4, so leaving either the picture or its caption
        ' restores image 4 and white text. That undoes the enter handler's image 5 and
        ' LemonChiffon colour.
        PictureBox12.Image = Pict_MainMenu.Images.Item(4)
        Label4.ForeColor = Color.White
    End Sub

End Class

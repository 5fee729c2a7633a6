Partial Public Class FMain

#Region " --- Web --- "

    ''' <summary>
    ''' Po přechodu na stránku: adresa do FMWAdres, Zpět/Vpřed podle historie, načítání až do DocumentCompleted.
    ''' </summary>
    Private Sub FHtmW_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles FHtmW.Navigated
        ' RTFBox is sized to match FHtmW in FMain_Resize and FTabsMain_Resize and shares its area,
        ' so it is hidden to let the newly loaded page show.
        If RTFBox.Visible Then RTFBox.Visible = False
        FMWAdres.Text = FHtmW.Url.ToString
        PictureBox15.Enabled = FHtmW.CanGoBack
        PictureBox16.Enabled = FHtmW.CanGoForward
        Picture_Loading.Visible = True
    End Sub

    Private Sub PictureBox20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox20.Click
        ' The menu opens just below the button, since its y offset equals the button's height.
        FMenuFavourite.Show(PictureBox20, 0, PictureBox20.Height)
    End Sub

    ''' <summary>
    ''' Tag položky oblíbených nese adresu (LoadingFavouritMenu); nadpisy složek a oddělovače ji nemají.
    ''' </summary>
    Private Sub FMenuFavourite_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles FMenuFavourite.ItemClicked
        If e.ClickedItem.Tag Is Nothing Then Exit Sub
        ' Tag is typed Object, so the address reaches Text through VB's conversion to String.
        FMWAdres.Text = e.ClickedItem.Tag
        mNavigateDocument(FMWAdres.Text)
        ' Tab 1 holds the browser, the same tab FMain_Load selects after navigating to the online
        ' portal.
        FTabsMain.SelectedIndex = 1
    End Sub

    Private Sub PictureBox38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox38.Click
        With FEditFavourite
            .Text_ID.Text = ""
            .Text_Name.Text = FHtmW.DocumentTitle
            .Text_WWWAddress.Text = FMWAdres.Text
            .Text_Folder.Text = ""
            .ShowDialog()
        End With
        ' ShowDialog blocks until the dialog closes, so the menu is rebuilt afterwards whether the
        ' favourite was saved or not.
        LoadingFavouritMenu(FMenuFavourite)
    End Sub

    Private Sub PictureBox22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox22.Click
        ' The flag remembers the toggled state, but FTabsMain_SelectedIndexChanged hides the panel
        ' on tab 0 without changing this flag.
        G_ShowImportPanel = Not GroupBox_ImportHtml.Visible
        GroupBox_ImportHtml.Visible = G_ShowImportPanel
    End Sub

    Private Sub PictureBox23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox23.Click
        FHtmW.ShowPrintDialog()
    End Sub

    ''' <summary>
    ''' Obrázky Pict_Web jsou po dvojicích v pořadí tlačítek (sudý normální, lichý při najetí myší).
    ''' </summary>
    Private Function mWebPictureIndex(ByVal mPicture As Object) As Integer
        ' Each button's position in this array, doubled, is its normal image. For example,
        ' PictureBox16 is at position 1, giving image 2 and hover image 3, while PictureBox23 at
        ' position 9 gives 18 and 19.
        Return 2 * Array.IndexOf(New PictureBox() {PictureBox15, PictureBox16, PictureBox17, PictureBox18, PictureBox19, PictureBox38, PictureBox20, PictureBox21, PictureBox22, PictureBox23}, mPicture)
    End Function

    Private Sub PictureBoxWeb_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.MouseEnter, PictureBox16.MouseEnter, PictureBox17.MouseEnter, PictureBox18.MouseEnter, PictureBox19.MouseEnter, PictureBox38.MouseEnter, PictureBox20.MouseEnter, PictureBox21.MouseEnter, PictureBox22.MouseEnter, PictureBox23.MouseEnter
        ' sender is typed Object, so Image is set through late binding; the hover image is the one
        ' after the normal one.
        sender.Image = Pict_Web.Images.Item(mWebPictureIndex(sender) + 1)
    End Sub

    Private Sub PictureBoxWeb_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.MouseLeave, PictureBox16.MouseLeave, PictureBox17.MouseLeave, PictureBox18.MouseLeave, PictureBox19.MouseLeave, PictureBox38.MouseLeave, PictureBox20.MouseLeave, PictureBox21.MouseLeave, PictureBox22.MouseLeave, PictureBox23.MouseLeave
        sender.Image = Pict_Web.Images.Item(mWebPictureIndex(sender))
    End Sub

    Private Sub ButtonTool_Discussion_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Discussion.MouseEnter
        ' Pict_ToolMain2 image 19 is the hover look and 18 the normal one, while FMain_Load puts
        ' 32 on this button when offline.
        ButtonTool_Discussion.Image = Pict_ToolMain2.Images.Item(19)
    End Sub

    Private Sub ButtonTool_Discussion_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Discussion.MouseLeave
        ButtonTool_Discussion.Image = Pict_ToolMain2.Images.Item(18)
    End Sub

#End Region

#Region " --- Import receptu ze stránky --- "

    ''' <summary>
    ''' Text označený v FHtmW (kopií do schránky jako FView.ButtonTool_Convert_Click); adresa stránky jde do WWW.
    ''' </summary>
    Private Function mSelectedWebText() As String
        Dim ret As Object = Nothing

        ' The clipboard is cleared first so that, if the copy puts nothing there, old clipboard
        ' text is not read back as the selection.
        Clipboard.Clear()
        Call FHtmW.Document.ExecCommand("copy", False, ret)
        ' Every capture records the current address, so WWW ends up as the page of the last
        ' captured field.
        CashRecipeImportHtml.WWW = FMWAdres.Text
        ' Only text is returned; a copied image gives an empty string here, which is why Button15
        ' reads the image separately.
        Return Clipboard.GetText
    End Function

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Each capture replaces the earlier value, and the picture placed beside the button marks
        ' the field as filled.
        CashRecipeImportHtml.Name = mSelectedWebText()
        PictureBox24.Visible = True
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' The current ingredients go in with the new selection, and eReformatIngredients returns
        ' the value that is stored.
        CashRecipeImportHtml.Ingredients_ = eReformatIngredients(mSelectedWebText(), CashRecipeImportHtml.Ingredients_)
        PictureBox25.Visible = True
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        CashRecipeImportHtml.Procedure = mSelectedWebText()
        PictureBox26.Visible = True
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        CashRecipeImportHtml.Author = mSelectedWebText()
        PictureBox27.Visible = True
    End Sub

    ''' <summary>
    ''' Označený obrázek přijde ze schránky jako obrázek; uloží se do Temp\Tmp3 a SaveRecipe ho převezme.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' The call is made for its copy and for setting WWW, and the returned text is discarded.
        mSelectedWebText()
        If Clipboard.ContainsImage Then
            ' GenerCislo supplies the file name under Temp\Tmp3. With no image on the clipboard
            ' nothing is set and the marker stays hidden.
            CashRecipeImportHtml.Picture = App.Path & "\Temp\Tmp3\" & GenerCislo() & ".jpg"
            Using mFile As New System.IO.FileStream(CashRecipeImportHtml.Picture, System.IO.FileMode.Create)
                ' The image is written as JPEG whatever its source format, and Using closes the
                ' file before anything else reads it.
                Clipboard.GetImage.Save(mFile, System.Drawing.Imaging.ImageFormat.Jpeg)
            End Using
            PictureBox28.Visible = True
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        CashRecipeImportHtml.Note = mSelectedWebText()
        PictureBox29.Visible = True
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Val takes only the leading number, so "45 min" gives 45 and text not starting with a
        ' digit gives 0.
        CashRecipeImportHtml.Time = Val(mSelectedWebText())
        PictureBox30.Visible = True
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' As with Time, "4 portions" gives 4.
        CashRecipeImportHtml.BodyCount = Val(mSelectedWebText())
        PictureBox32.Visible = True
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        CashRecipeImportHtml.Video = mSelectedWebText()
        PictureBox36.Visible = True
    End Sub

    ' Zařazení receptu se zapisuje jako v FEditRecipe.FBOK_Click.
    Private Sub FTCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCategory.SelectedIndexChanged
        CashRecipeImportHtml.Category = eCategoryToID(FTCategory.Text)
    End Sub

    Private Sub FTRates_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTRates.SelectedIndexChanged
        ' The rating is stored as the list position, and a cleared box gives -1.
        CashRecipeImportHtml.Rating = FTRates.SelectedIndex
    End Sub

    Private Sub FTDifficulty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTDifficulty.SelectedIndexChanged
        CashRecipeImportHtml.Difficulty = FTDifficulty.SelectedIndex
    End Sub

    Private Sub FTCountry_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTCountry.SelectedIndexChanged
        ' The country ID is stored as text because Country holds a string.
        CashRecipeImportHtml.Country = CStr(eCountryToID(FTCountry.Text))
    End Sub

    Private Sub FTSubCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSubCategory.SelectedIndexChanged
        CashRecipeImportHtml.SubCategory = FTSubCategory.SelectedIndex
    End Sub

    ''' <summary>
    ''' Both events copy the box text, so Language follows both a new selection and a changed value.
    ''' </summary>
    Private Sub FTLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTLanguage.SelectedIndexChanged, FTLanguage.SelectedValueChanged
        CashRecipeImportHtml.Language = FTLanguage.Text
    End Sub

    Private Sub FTIsBio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTIsBio.CheckedChanged
        CashRecipeImportHtml.IsBIO = FTIsBio.Checked
    End Sub

    Private Sub FTUserItem1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUserItem1.SelectedIndexChanged
        ' User items keep the displayed text, not the index, as do UserItem2 and UserItem3.
        CashRecipeImportHtml.UserItem1 = FTUserItem1.Text
    End Sub

    Private Sub FTUserItem2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUserItem2.SelectedIndexChanged
        CashRecipeImportHtml.UserItem2 = FTUserItem2.Text
    End Sub

    Private Sub FTUserItem3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUserItem3.SelectedIndexChanged
        CashRecipeImportHtml.UserItem3 = FTUserItem3.Text
    End Sub

    Private Sub FBOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBOK.Click
        With FEditRecipe
            ' The _IMPORT_ marker makes FEditRecipe work on the collected import. Here it opens
            ' modally so the user can review and finish it.
            .FID.Text = "_IMPORT_"
            .ShowDialog()
        End With
    End Sub

    ''' <summary>
    ''' Uloží import hned: FEditRecipe ho načte a uloží svým OK; neprojde-li kontrolou, zůstane otevřený.
    ''' </summary>
    Private Sub Button_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_save.Click
        With FEditRecipe
            .FID.Text = "_IMPORT_"
            ' Show rather than ShowDialog lets the next line press OK while the form is already
            ' open.
            .Show()
            .FBOK.PerformClick()
        End With
    End Sub

    Private Sub FBStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBStorno.Click
        ' Cancel drops the collected import through ClearRecipeImportFMain.
        ClearRecipeImportFMain()
    End Sub

#End Region

End Class

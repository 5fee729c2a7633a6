' Fills the recipe editor when it loads and handles the row commands of its two grids, ingredients
' and procedures. Load takes one of three paths based on FID.Text: an existing recipe shown from
' CashRecipeHtml, a blank recipe built from App defaults, or, when FID is "_IMPORT_", a blank
' recipe overlaid with CashRecipeImportHtml. The toolbar handlers add, insert, delete and swap
' rows. They find the current position through FSelectRowGrid or through the "row,col" string
' returned by FSelectCellGrid, and the RowsAdded handlers set the status image of each added row.
' FormClosing asks before closing with edits unless mNoQuest is set, and Load resets that flag to
' False.
Imports System.Globalization.CultureInfo
Imports eKucharka.ERecipeVer3EasyHTM

Imports System.Web

Partial Public Class FEditRecipe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' When the form is disposed, the unit text box and the ingredient unit combo are hidden.
    ''' </summary>
    Private Sub FEditRecipe_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Disposed
        Text_Unit.Visible = False
        Combobox_IngredientUnits.Visible = False
    End Sub
    Private Sub FEditRecipe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The question is asked only when IsEditFields reports changes and mNoQuest is False.
        ' Answering No sets e.Cancel, so the form stays open with its edits.
        If IsEditFields() And Not mNoQuest Then
            If MsgBox(Lng("EDR00055") & "?" & ControlChars.NewLine & Lng("EDR00056") & ".", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub FEditRecipe_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp

    End Sub
    Private Sub FEditRecipe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Clearing mNoQuest here means every load starts with the close confirmation switched on.
        mNoQuest = False
        FTInfoBar.Visible = False
        WebBrowser_Video.Navigate("about:blank")
        ' Localized captions, tooltips and list contents are set up only while the caption still
        ' reads "_Recept". With any other caption, the combos keep whatever items they already
        ' hold, and the selections made below depend on those items.
        If Me.Text = "_Recept" Then
            LokalForm(Me)
            ToolTip.SetToolTip(FBPictureDelete, Lng("GLO00009"))
            ToolTip.SetToolTip(FBPicture, Lng("GLO00010"))
            ToolTip.SetToolTip(FBAuthorPictureDelete, Lng("GLO00009"))
            ToolTip.SetToolTip(FBAuthorPicture, Lng("GLO00010"))
            ToolTipInfo.SetToolTip(FIOnline, Lng("EDR00057") & ControlChars.NewLine & Lng("EDR00058"))
            ToolTipInfo.SetToolTip(FIKlicovaSlova, Lng("EDR00059"))
            ToolTipInfo.SetToolTip(FIPrepocitavat, Lng("EDR00060"))
            NacteniKategorie(FTCategory, False)
            NacteniSubKategorie(FTSubCategory)
            NacteniJednotekList(Combobox_IngredientUnits)
            NacteniHodnoceni(FTRates, False)
            NacteniNarocnosti(FTDifficulty, False)
            NacteniZemi(FTCountry, True)
            ' Each user-defined list is filled only when its field is visible. The label caption
            ' is set in every case, with a colon appended to the configured name.
            If App.UserFieldDefVisible1 Then
                NacteniDefPolozek(FTUserItem1, 1)
            End If
            FLUserItem1.Visible = App.UserFieldDefVisible1
            FTUserItem1.Visible = App.UserFieldDefVisible1
            FLUserItem1.Text = App.UserFieldDefName1 + ":"
            If App.UserFieldDefVisible2 Then
                NacteniDefPolozek(FTUserItem2, 2)
            End If
            FLUserItem2.Visible = App.UserFieldDefVisible2
            FTUserItem2.Visible = App.UserFieldDefVisible2
            FLUserItem2.Text = App.UserFieldDefName2 + ":"
            If App.UserFieldDefVisible3 Then
                NacteniDefPolozek(FTUserItem3, 3)
            End If
            FLUserItem3.Visible = App.UserFieldDefVisible3
            FTUserItem3.Visible = App.UserFieldDefVisible3
            FLUserItem3.Text = App.UserFieldDefName3 + ":"
            ToolTip.SetToolTip(FTIsErrorRecipe, Lng("EDR00024"))
            NacteniJednotek(FTUnit)
            NacteniJazyku(FTLanguage, False, True)
        End If
        ' An empty FID means a new recipe, and "_IMPORT_" means a new recipe prefilled from an
        ' import. Any other value is treated as the identifier of a stored recipe.
        If FID.Text <> "" And FID.Text <> "_IMPORT_" Then
            ' NacteniReceptu is called only when ConvertCashRecipe is True. Otherwise the
            ' CashRecipeHtml already held is displayed unchanged.
            If ConvertCashRecipe Then CashRecipeHtml = NacteniReceptu(FID.Text) 'nacteme z databáze
            FTName.Text = CashRecipeHtml.Name
            FTNote.Text = CashRecipeHtml.Note
            ' The search text is shown only for recipes flagged as online. Other recipes get an
            ' empty box, so a stale value from the cache never appears.
            If CashRecipeHtml.IsOnlineRecipe Then
                FTSearchText.Text = CashRecipeHtml.SearchText
            Else
                FTSearchText.Text = ""
            End If
            FTDate.Text = eIntegerToDate(CInt(CashRecipeHtml.Date_))
            FTBodyCount.Value = CashRecipeHtml.BodyCount
            FTUnit.Text = CashRecipeHtml.Unit
            ' A unit that is blank or only spaces falls back to the lower-cased localized text of
            ' MAI00155.
            If Trim(FTUnit.Text) = "" Then FTUnit.Text = LCase(Lng("MAI00155"))
            FTLanguage.Text = CashRecipeHtml.Language
            FTRates.SelectedIndex = CashRecipeHtml.Rating
            FTDifficulty.SelectedIndex = CashRecipeHtml.Difficulty
            FTTime.Value = CashRecipeHtml.Time
            ' If eIDToCountry yields an empty name, the selection is cleared with index -1, so the
            ' combo does not keep a previously selected country.
            FTCountry.Text = eIDToCountry(mCInt(CashRecipeHtml.Country), True)
            If FTCountry.Text = "" Then FTCountry.SelectedIndex = -1
            FTCategory.Text = eIDToCategory(CInt(CashRecipeHtml.Category))
            ' SubCategory is stored as a list index, and an index outside the list falls back to
            ' the first item. For example, a stored 7 with 5 items selects index 0, and with no
            ' items nothing is selected.
            If FTSubCategory.Items.Count > mCInt(CashRecipeHtml.SubCategory) Then
                FTSubCategory.SelectedIndex = mCInt(CashRecipeHtml.SubCategory)
            Else
                If FTSubCategory.Items.Count > 0 Then FTSubCategory.SelectedIndex = 0
            End If
            FCheckUncheck(FTIsOnline, CashRecipeHtml.IsOnlineRecipe)
            FCheckUncheck(FTVerifing, CashRecipeHtml.IsVerifing)
            ' This check box shows the inverse of IsNoConversion: a recipe that allows conversion
            ' is displayed as checked.
            FCheckUncheck(FTNotConversion, Not CashRecipeHtml.IsNoConversion)
            FCheckUncheck(FTFavourite, CashRecipeHtml.Favourite)
            FCheckUncheck(FTIsErrorRecipe, CashRecipeHtml.IsErrorRecipe)
            FCheckUncheck(FTIsBio, CashRecipeHtml.IsBIO)
            FTWww.Text = CashRecipeHtml.WWW
            FTWWW1.Text = CashRecipeHtml.WWW
            FTAuthor.Text = CashRecipeHtml.Author
            ' The path is built from App.Path, PicturesPath, the "Main" folder and the file name,
            ' and then checked by mValidPicture. Its backslashes are then replaced with the
            ' platform separator. eResizeViewPicture returns the picture box that is assigned
            ' back, here sized with 300.
            FPicture.Image = Image.FromFile(mValidPicture(App.Path + "\" + App.PicturesPath + "\Main\" + CashRecipeHtml.Picture).Replace("\"c, IO.Path.DirectorySeparatorChar))
            FPicture = eResizeViewPicture(FPicture, CashRecipeHtml.Picture, 300)
            FTVideo.Text = CashRecipeHtml.Video


            ' The video player is loaded only when App.OnlineRunning is set. FTVideo keeps the
            ' address in either case, so it is saved even when it is not shown.
            If App.OnlineRunning Then
                ShowVideo(Me.WebBrowser_Video, Me.FTVideo.Text)
            End If

            FTPictureInfo.Text = CashRecipeHtml.Picture
            ' The author picture uses the same path scheme as the main picture, but with the
            ' "Author" folder and a size of 200.
            FPictureAuthor.Image = Image.FromFile(mValidPicture(App.Path + "\" + App.PicturesPath + "\Author\" + CashRecipeHtml.PictureAuthor).Replace("\"c, IO.Path.DirectorySeparatorChar))
            FPictureAuthor = eResizeViewPicture(FPictureAuthor, CashRecipeHtml.PictureAuthor, 200)
            FTAuthorPictureInfo.Text = CashRecipeHtml.PictureAuthor
            FTextProcedures.Text = CashRecipeHtml.Procedure
            ' LoadIngredientsCombo fills the ingredient grid from the recipe data and uses
            ' FImagesGrid for the row images.
            LoadIngredientsCombo(FGridIngredients, CashRecipeHtml.Ingredients_, FImagesGrid)
            If App.UserFieldDefVisible1 Then FTUserItem1.Text = CashRecipeHtml.UserItem1
            If App.UserFieldDefVisible2 Then FTUserItem2.Text = CashRecipeHtml.UserItem2
            If App.UserFieldDefVisible3 Then FTUserItem3.Text = CashRecipeHtml.UserItem3
            ' These three calls come after the check boxes are set, so they see the loaded states
            ' rather than those of a previous recipe.
            ZmenaPrepocitavani()
            ZmenaOnline()
            ZmenaVyzkouseno()
        Else
            FTName.Text = ""
            FTNote.Text = ""
            FLName.Text = ""
            ' The blank recipe starts dated now, with zero portions and time, the default unit,
            ' language, country and author, and no category or user items selected.
            FTDate.Value = Now
            FTBodyCount.Value = 0
            FTUnit.Text = App.DefaultUnit
            FTLanguage.Text = App.DefaultLanguage
            FTRates.SelectedIndex = 0
            FTDifficulty.SelectedIndex = 0
            FTTime.Value = 0
            FTCountry.Text = eIDToCountry(CInt(App.DefaultCountry), True)
            FTCategory.SelectedIndex = -1
            FTSubCategory.SelectedIndex = -1
            FTUserItem1.SelectedIndex = -1
            FTUserItem2.SelectedIndex = -1
            FTUserItem3.SelectedIndex = -1
            FCheckUncheck(FTIsOnline, False)
            FCheckUncheck(FTIsBio, False)
            FCheckUncheck(FTVerifing, False)
            FCheckUncheck(FTNotConversion, False)
            FCheckUncheck(FTFavourite, False)
            FCheckUncheck(FTIsErrorRecipe, False)
            FTWww.Text = ""
            FTWWW1.Text = ""
            FTAuthor.Text = App.DefaultAuthorName
            FPicture.Image = Nothing
            FTVideo.Text = ""
            FTPictureInfo.Text = ""
            FTextProcedures.Text = ""
            ' The default author picture is loaded only when one is configured. Otherwise the
            ' image is cleared, and the info box below gets the configured value either way.
            If App.DefaultAuthorPicture <> "" Then
                FPictureAuthor.Image = Image.FromFile(mValidPicture(App.Path + "\" + App.PicturesPath + "\Author\" + App.DefaultAuthorPicture).Replace("\"c, IO.Path.DirectorySeparatorChar))
            Else
                FPictureAuthor.Image = Nothing
            End If
            FTAuthorPictureInfo.Text = App.DefaultAuthorPicture
            FGridIngredients.Rows.Clear()
            FGridProcedures.Rows.Clear()
            ' Selecting row 0 right after Clear assumes the procedures grid still holds a row at
            ' index 0.
            FGridProcedures.Rows(0).Selected = True
            ZmenaPrepocitavani()
            ZmenaOnline()
            ZmenaVyzkouseno()
            ' An import first goes through the blank-recipe setup above, and the imported values
            ' then overwrite it. Fields the import does not provide keep their defaults.
            If FID.Text = "_IMPORT_" Then 'Jedná se o import receptu z internetu
                FTName.Text = CashRecipeImportHtml.Name
                FTextProcedures.Text = CashRecipeImportHtml.Procedure
                FTAuthor.Text = CashRecipeImportHtml.Author
                FTBodyCount.Value = CashRecipeImportHtml.BodyCount
                ' Any positive imported portion count checks FTNotConversion. A count of 0 leaves
                ' it unchecked, as the blank setup left it.
                If CashRecipeImportHtml.BodyCount > 0 Then
                    FTNotConversion.CheckState = Windows.Forms.CheckState.Checked
                End If
                FTTime.Value = CashRecipeImportHtml.Time
                FTNote.Text = CashRecipeImportHtml.Note
                FTCategory.Text = eIDToCategory(CInt(CashRecipeImportHtml.Category))
                If Not CashRecipeImportHtml.Picture Is Nothing Then
                    ' The imported picture path is passed to mValidPicture as it is, without the
                    ' App.Path prefix or the separator replacement used for stored recipes.
                    FPicture.Image = Image.FromFile(mValidPicture(CashRecipeImportHtml.Picture))
                    FPicture = eResizeViewPicture(FPicture, CashRecipeImportHtml.Picture, 300)

                Else
                    FPicture.Image = Nothing
                End If
                FTPictureInfo.Text = CashRecipeImportHtml.Picture
                LoadIngredientsCombo(FGridIngredients, CashRecipeImportHtml.Ingredients_, FImagesGrid)
                FTVideo.Text = CashRecipeImportHtml.Video
                FTWww.Text = CashRecipeImportHtml.WWW
                FTWWW1.Text = CashRecipeImportHtml.WWW
                FTRates.SelectedIndex = CashRecipeImportHtml.Rating
                FTDifficulty.SelectedIndex = CashRecipeImportHtml.Difficulty
                ' An empty imported country leaves the default country from App.DefaultCountry in
                ' place. An unknown one clears the selection.
                If CashRecipeImportHtml.Country <> "" Then
                    FTCountry.Text = eIDToCountry(CInt(CashRecipeImportHtml.Country), True)
                    If FTCountry.Text = "" Then FTCountry.SelectedIndex = -1
                End If
                FCheckUncheck(FTIsBio, CashRecipeImportHtml.IsBIO)

                ' The same out-of-range fallback as for stored recipes applies, but only when the
                ' import provides a subcategory.
                If CashRecipeImportHtml.SubCategory <> "" Then
                    If FTSubCategory.Items.Count > mCInt(CashRecipeImportHtml.SubCategory) Then
                        FTSubCategory.SelectedIndex = mCInt(CashRecipeImportHtml.SubCategory)
                    Else
                        If FTSubCategory.Items.Count > 0 Then FTSubCategory.SelectedIndex = 0
                    End If
                End If
                If CashRecipeImportHtml.Language <> "" Then FTLanguage.Text = CashRecipeImportHtml.Language
                ' A user item is copied only when it is non-empty and its field is visible, so
                ' hidden fields never receive imported text.
                If CashRecipeImportHtml.UserItem1 <> "" And App.UserFieldDefVisible1 Then FTUserItem1.Text = CashRecipeImportHtml.UserItem1
                If CashRecipeImportHtml.UserItem2 <> "" And App.UserFieldDefVisible2 Then FTUserItem2.Text = CashRecipeImportHtml.UserItem2
                If CashRecipeImportHtml.UserItem3 <> "" And App.UserFieldDefVisible3 Then FTUserItem3.Text = CashRecipeImportHtml.UserItem3

            End If
        End If
        ' Both selections address row 0, so the ingredient grid must hold at least one row when
        ' Load ends.
        FGridIngredients.Item(3, 0).Selected = True 'nastavení pohledu na první položku
        FGridIngredients.Item(2, 0).Selected = True
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub TabPage1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

    End Sub

    Private Sub ToolTipText_Draw(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawToolTipEventArgs) Handles ToolTip.Draw

    End Sub

    Private Sub ToolTipText_Popup(ByVal sender As Object, ByVal e As System.Windows.Forms.PopupEventArgs) Handles ToolTip.Popup

    End Sub

    Private Sub ErrorProvider_Disposed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ErrorProvider.Disposed

    End Sub

    Private Sub FEditRecipe_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.LocationChanged

    End Sub

    Private Sub FTIsErrorRecipe_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTIsErrorRecipe.CheckedChanged
        If FTIsErrorRecipe.CheckState = Windows.Forms.CheckState.Checked Then
        Else
        End If
    End Sub

    'Procedury
    Private Sub FGridProcedures_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGridProcedures.DoubleClick
        ' FSelectRowGrid returns -1 when no row is selected, and nothing happens in that case.
        ' Otherwise the text from column 2 goes to the editor box and the first tab is shown.
        Dim RowIndex As Integer = FSelectRowGrid(FGridProcedures)
        If RowIndex > -1 Then
            FTextProcedures.Text = FGridProcedures.Item(2, RowIndex).Value
            FTabProcedures.SelectedIndex = 0
        End If
    End Sub

    Private Sub FGridProcedures_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridProcedures.RowEnter
        ' Column 2 holds the procedure text, so entering a row shows that row's text in the editor
        ' box before ZmenaRadku runs for the same row.
        FTextProcedures.Text = FGridProcedures.Item(2, e.RowIndex).Value
        ZmenaRadku(FGridProcedures, e.RowIndex)
    End Sub

    Private Sub FTextProcedures_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UlozeniProcedury()
    End Sub

    Private Sub FGridProcedures_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles FGridProcedures.RowsAdded
        ' A throwaway FMain is created only to borrow its FImageGrid list, and it is disposed
        ' again at the end of this handler. Each added row gets a fixed height of 100.
        Dim FMain2 As New FMain
        FGridProcedures.Rows(e.RowIndex).Height = 100
        ' When column 3 is empty, the image column 1 gets image 0 of the form's list. If that list
        ' is empty, image 4 is taken from a new FMain's list. A non-empty column 3 gets image 1.
        If FGridProcedures.Item(3, e.RowIndex).Value = "" Then
            If FImagesGrid.Images.Count > 0 Then
                FGridProcedures.Item(1, e.RowIndex).Value = FImagesGrid.Images.Item(0)
            Else
                FGridProcedures.Item(1, e.RowIndex).Value = FMain2.FImageGrid.Images.Item(4)
            End If
        Else
            FGridProcedures.Item(1, e.RowIndex).Value = FImagesGrid.Images.Item(1)
        End If
        FMain2.Dispose()
        FMain2 = Nothing
    End Sub

    'Suroviny
    Private Sub FGridIngredients_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGridIngredients.CausesValidationChanged
    End Sub

    Private Sub FGridIngredients_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.RowEnter
        ZmenaRadku(FGridIngredients, e.RowIndex)

    End Sub

    ''' <summary>
    ''' Columns 6 and 5 play the roles that columns 3 and 1 play in the procedures grid. An empty
    ''' column 6 gives image 0, or FMain's image 4 when the local list is empty, and a filled column
    ''' 6 gives image 1.
    ''' </summary>
    Private Sub FGridIngredients_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles FGridIngredients.RowsAdded
        Dim FMain2 As New FMain
        If FGridIngredients.Item(6, e.RowIndex).Value = "" Then
            If FImagesGrid.Images.Count > 0 Then
                FGridIngredients.Item(5, e.RowIndex).Value = FImagesGrid.Images.Item(0)
            Else
                FGridIngredients.Item(5, e.RowIndex).Value = FMain2.FImageGrid.Images.Item(4)
            End If
        Else
            FGridIngredients.Item(5, e.RowIndex).Value = FImagesGrid.Images.Item(1)
        End If
        FMain2.Dispose()
        FMain2 = Nothing
    End Sub

    Private Sub ToolButtonIngredients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolButtonIngredients.Click
        ' Adding a row raises RowsAdded, which sets the new row's image.
        FGridIngredients.Rows.Add()

    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Dim RowIndex As Integer = FSelectRowGrid(FGridIngredients)
        ' The last row is cleared in place rather than removed. Its text and check cells are
        ' blanked and its image is reset to image 0. Any other selected row is removed, and with
        ' no selection (-1) nothing changes.
        If RowIndex = FGridIngredients.Rows.Count - 1 Then
            FGridIngredients.Item(0, RowIndex).Value = ""
            FGridIngredients.Item(1, RowIndex).Value = False
            FGridIngredients.Item(2, RowIndex).Value = ""
            FGridIngredients.Item(3, RowIndex).Value = ""
            FGridIngredients.Item(5, RowIndex).Value = FImagesGrid.Images.Item(0)
            FGridIngredients.Item(6, RowIndex).Value = ""
        ElseIf RowIndex > -1 Then
            FGridIngredients.Rows.RemoveAt(RowIndex)
        End If
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        Dim RowIndex As Integer
        Dim ColIndex As Integer
        ' FSelectCellGrid returns "row,col" or "-1". Without a selected cell, the row comes from
        ' FSelectRowGrid and ColIndex stays 0. Inserting an empty row at RowIndex pushes the
        ' selected row down, and the same column is then selected in the new row.
        Dim s As String = FSelectCellGrid(FGridIngredients)
        If s <> "-1" Then
            Dim arrText() As String = Split(s, ",")
            RowIndex = arrText(0)
            ColIndex = arrText(1)
        Else
            RowIndex = FSelectRowGrid(FGridIngredients)
        End If

        If RowIndex > -1 Then
            FGridIngredients.Rows.Insert(RowIndex, New Object() {})
            FGridIngredients.Item(ColIndex, RowIndex).Selected = True
        End If
    End Sub

    'Procedury
    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton10.Click
        ' The added row gets its height and image from FGridProcedures_RowsAdded.
        FGridProcedures.Rows.Add()
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton11.Click
        Dim RowIndex As Integer = FSelectRowGrid(FGridProcedures)
        If RowIndex > -1 Then
            ' The empty row is inserted at the selected index, so it appears above the selected
            ' procedure.
            FGridProcedures.Rows.Insert(RowIndex, New Object() {})
        End If
    End Sub

    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton12.Click
        Dim RowIndex As Integer = FSelectRowGrid(FGridProcedures)
        If RowIndex > -1 Then
            ' As with ingredients, the last procedure row is cleared instead of removed, using
            ' columns 0, 1, 3 and 4. ZmenaRadku then runs for the same index, which after a
            ' removal is the row that moved up into it.
            If RowIndex = FGridProcedures.Rows.Count - 1 Then
                FGridProcedures.Item(0, RowIndex).Value = ""
                FGridProcedures.Item(1, RowIndex).Value = False
                FGridProcedures.Item(4, RowIndex).Value = ""
                FGridProcedures.Item(3, RowIndex).Value = FImagesGrid.Images.Item(0)
            ElseIf RowIndex > -1 Then
                FGridProcedures.Rows.RemoveAt(RowIndex)
            End If
            ZmenaRadku(FGridProcedures, RowIndex)
        End If
    End Sub

    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim i As Integer
        Dim var As Object
        Dim s As String = FSelectCellGrid(FGridIngredients)
        If s <> "-1" Then
            Dim arrText() As String = Split(s, ",")
            RowIndex = arrText(0)
            ColIndex = arrText(1)
            ' The guard RowIndex > 0 ensures a row above exists, so the first row never moves.
            ' EndEdit commits the cell being typed in, so its text is swapped along with the rest.
            If RowIndex > 0 Then
                FGridIngredients.EndEdit()
                ' Every column is swapped through var. For example, a selection "3,2" exchanges
                ' rows 3 and 2 and moves the selection to cell (2,2). IngredientsImages then
                ' refreshes both rows, because the swap also moves the image cells.
                For i = 0 To FGridIngredients.ColumnCount - 1
                    var = FGridIngredients.Item(i, RowIndex - 1).Value
                    FGridIngredients.Item(i, RowIndex - 1).Value = FGridIngredients.Item(i, RowIndex).Value
                    FGridIngredients.Item(i, RowIndex).Value = var
                Next
                FGridIngredients.Item(ColIndex, RowIndex).Selected = False
                FGridIngredients.Item(ColIndex, RowIndex - 1).Selected = True
                IngredientsImages(RowIndex)
                IngredientsImages(RowIndex - 1)
            End If
        End If
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton7.Click
        Dim RowIndex As Integer
        Dim ColIndex As Integer
        Dim i As Integer
        Dim var As Object
        Dim s As String = FSelectCellGrid(FGridIngredients)
        If s <> "-1" Then
            Dim arrText() As String = Split(s, ",")
            RowIndex = arrText(0)
            ColIndex = arrText(1)
            ' The guard ensures a row below exists, so the last row is never moved down. Otherwise
            ' this mirrors the move-up handler, with RowIndex + 1 in place of RowIndex - 1.
            If RowIndex < FGridIngredients.Rows.Count - 1 Then
                FGridIngredients.EndEdit()
                For i = 0 To FGridIngredients.ColumnCount - 1
                    var = FGridIngredients.Item(i, RowIndex + 1).Value
                    FGridIngredients.Item(i, RowIndex + 1).Value = FGridIngredients.Item(i, RowIndex).Value
                    FGridIngredients.Item(i, RowIndex).Value = var
                Next
                FGridIngredients.Item(ColIndex, RowIndex).Selected = False
                FGridIngredients.Item(ColIndex, RowIndex + 1).Selected = True
                IngredientsImages(RowIndex)
                IngredientsImages(RowIndex + 1)
            End If
        End If
    End Sub

    Private Sub ToolStripButton14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton14.Click
        Dim RowIndex As Integer = FSelectRowGrid(FGridProcedures)
        Dim i As Integer
        Dim var As Object
        ' A procedure row moves down only when it is selected and not the last row. The loop swaps
        ' columns 0 to 4 with the row below, and the row selection then follows the moved content.
        If RowIndex > -1 AndAlso RowIndex < FGridProcedures.Rows.Count - 1 Then
            FGridProcedures.EndEdit()
            For i = 0 To 4
                var = FGridProcedures.Item(i, RowIndex + 1).Value
                FGridProcedures.Item(i, RowIndex + 1).Value = FGridProcedures.Item(i, RowIndex).Value
                FGridProcedures.Item(i, RowIndex).Value = var
                FGridProcedures.Rows(RowIndex).Selected = False
                FGridProcedures.Rows(RowIndex + 1).Selected = True
            Next
        End If
    End Sub

End Class

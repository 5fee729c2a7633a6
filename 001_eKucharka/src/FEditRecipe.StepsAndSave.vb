' Handles editing of a recipe's ingredient and procedure grids, their pictures, the online and
' conversion switches, and the final save. Ingredient columns are 0 id, 1 title flag, 2 quantity,
' 3 unit, 4 text, 5 icon, 6 picture; procedure columns are 1 title flag, 2 text, 3 icon, 4
' picture. Toolbar buttons toggle a row's title flag, swap rows or open FImportRecipesInternet as
' a picture chooser, and each change is followed by IngredientsImages or ProceduresImages so the
' icon matches the row. Procedure text is edited in FTextProcedures and written to the selected
' row by UlozeniProcedury, which procedure buttons call before moving the selection. FBOK_Click
' runs Validace, copies the form and the non-blank ingredient rows into CashRecipe while noting
' whether anything differs, then saves through AuxiliaryFunction.SaveRecipe and closes the form
' only on success.
Partial Public Class FEditRecipe
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves the selected procedure row up one place by swapping columns 0 to 4 with the row above,
    ''' so the title flag, text, icon and picture travel together. Row 0 has nothing above it and a
    ''' negative index means no selection, so both are skipped. EndEdit commits a pending cell edit
    ''' first so the typed value is swapped rather than left behind.
    ''' </summary>
    Private Sub ToolStripButton13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton13.Click
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        If mIndex > 0 Then
            FGridProcedures.EndEdit()
            For xi As Integer = 0 To 4
                Dim xDoc As Object = FGridProcedures(xi, mIndex - 1).Value
                FGridProcedures(xi, mIndex - 1).Value = FGridProcedures(xi, mIndex).Value
                FGridProcedures(xi, mIndex).Value = xDoc

                ' The selection follows the moved row, so pressing the button again keeps lifting
                ' the same step.
                FGridProcedures.Rows(mIndex).Selected = False
                FGridProcedures.Rows(mIndex - 1).Selected = True
            Next
           
        End If
       
    End Sub

 

    ''' <summary>
    ''' Toggles the title flag of the selected ingredient row, then refreshes its icon, editable
    ''' cells and the picture button. Example: a row with True becomes False and its quantity and
    ''' unit cells become editable again.
    ''' </summary>
    Private Sub ToolStripButton8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton8.Click
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridIngredients)
        If mIndex > -1 Then
            If FGridIngredients(1, mIndex).Value = True Then FGridIngredients(1, mIndex).Value = False Else FGridIngredients(1, mIndex).Value = True
            Call IngredientsImages(mIndex)
            Call ZmenaRadku(Me.FGridIngredients, mIndex)
        End If
    End Sub

    ''' <summary>
    ''' Procedure counterpart of the ingredient toggle; only the icon changes, and ZmenaRadku has no
    ''' effect for this grid.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As System.Object, e As System.EventArgs)
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        If mIndex > -1 Then
            If FGridProcedures(1, mIndex).Value = True Then FGridProcedures(1, mIndex).Value = False Else FGridProcedures(1, mIndex).Value = True
            Call ProceduresImages(mIndex)
            Call ZmenaRadku(Me.FGridProcedures, mIndex)
        End If
    End Sub

    ''' <summary>
    ''' Sets the ingredient row's icon and editability from its title flag: a normal row gets icon 1
    ''' when column 6 holds a picture name and icon 0 otherwise, a title row gets icon 2.
    ''' </summary>
    Public Sub IngredientsImages(mIndex As Integer)
        If FGridIngredients(1, mIndex).Value = False Then
            Me.FGridIngredients(2, mIndex).ReadOnly = False
            Me.FGridIngredients(3, mIndex).ReadOnly = False
            If FGridIngredients(6, mIndex).Value <> "" Then FGridIngredients(5, mIndex).Value = Me.FImagesGrid.Images(1) _
            Else FGridIngredients(5, mIndex).Value = Me.FImagesGrid.Images(0)
        Else
            ' A title row cannot carry an amount, so quantity and unit are locked and emptied;
            ' FBOK_Click still keeps the row when its text or picture is filled.
            Me.FGridIngredients(2, mIndex).ReadOnly = True
            Me.FGridIngredients(3, mIndex).ReadOnly = True
            Me.FGridIngredients(2, mIndex).Value = ""
            Me.FGridIngredients(3, mIndex).Value = ""
            FGridIngredients(5, mIndex).Value = Me.FImagesGrid.Images(2)
        End If
    End Sub

    ''' <summary>
    ''' Same icon rule for procedures, with the picture name in column 4 and the icon in column 3;
    ''' procedure rows have no cells to lock.
    ''' </summary>
    Public Sub ProceduresImages(mIndex As Integer)
        If FGridProcedures(1, mIndex).Value = False Then
            If FGridProcedures(4, mIndex).Value <> "" Then FGridProcedures(3, mIndex).Value = Me.FImagesGrid.Images(1) _
            Else FGridProcedures(3, mIndex).Value = Me.FImagesGrid.Images(0)
        Else
            FGridProcedures(3, mIndex).Value = Me.FImagesGrid.Images(2)
        End If
    End Sub


    Private Sub FGridProcedures_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridProcedures.CellContentClick

    End Sub

    ''' <summary>
    ''' Stores the edited text into the current row, then moves to the next row. Rows.Count is read
    ''' after UlozeniProcedury, so a row it appended counts: with 3 rows, row 2 selected and text
    ''' typed, a fourth row is added and row 3 gets the selection.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs)
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        UlozeniProcedury()

        If mIndex > -1 And FGridProcedures.Rows.Count > (mIndex + 1) Then
            FGridProcedures.Rows(mIndex).Selected = False
            ' Selecting the text cell of the next row makes it the current row for the following
            ' save.
            FGridProcedures(2, mIndex + 1).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Stores the text and moves one row up; on row 0 it only stores.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs)
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        UlozeniProcedury()
        If mIndex > 0 Then
            FGridProcedures.Rows(mIndex).Selected = False
            FGridProcedures(2, mIndex - 1).Selected = True
        End If

    End Sub

    ''' <summary>
    ''' Writes FTextProcedures into column 2 of the selected procedure row and keeps one blank row
    ''' after the last filled one.
    ''' </summary>
    Public Sub UlozeniProcedury()
        Dim yIndex As Integer
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        If mIndex > -1 Then
            ' The text is read before any row is added, so the value written is the one in the box
            ' when the call began.
            Dim xTestProcedures As String = Me.FTextProcedures.Text
            ' Only the last row triggers Rows.Add, and only when it gets text or already has a
            ' picture. Example: 2 rows, row 1 selected, text typed, giving 3 rows with row 2
            ' empty.
            If mIndex = FGridProcedures.Rows.Count - 1 And (FTextProcedures.Text <> "" Or FGridProcedures(4, mIndex).Value <> "") Then FGridProcedures.Rows.Add(1)
            FGridProcedures(2, mIndex).Value = xTestProcedures

            ' Adding a row can move the selection; when it did, the current cell is put back on
            ' the row just written.
            yIndex = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
            If mIndex <> yIndex Then
                FGridProcedures.Rows(yIndex).Selected = False
                FGridProcedures.CurrentCell = FGridProcedures(2, mIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the recipe picture file, shows it, and keeps its path in FTPictureInfo,
    ''' which FBOK_Click saves as CashRecipe.Picture.
    ''' </summary>
    Private Sub FBPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBPicture.Click
        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = _
                "All Image Formats (*.bmp;*.jpg;*.jpeg;*.gif;*.tif)|*.bmp;*.jpg;*.jpeg;*.gif;*.tif|" & _
                "Bitmaps (*.bmp)|*.bmp|GIFs (*.gif)|*.gif|JPEGs (*.jpg)|*.jpg;*.jpeg|TIFs" & _
                " (*.tif)|*.tif"
            .FilterIndex = 1
            ' The dialog opens on the path already stored, so a picture can be replaced from its
            ' own folder.
            .FileName = Me.FTPictureInfo.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                If .FileName <> "" Then
                    ' The stored path always uses backslashes, the form the rest of this code
                    ' builds paths in; on Windows the replace changes nothing.
                    Me.FTPictureInfo.Text = .FileName.Replace(IO.Path.DirectorySeparatorChar, "\"c)
                    Me.FPicture.Image = Image.FromFile(.FileName)
                    ' The control returned by the helper replaces FPicture, so later code works
                    ' with whatever the helper gives back.
                    Me.FPicture = eKucharka.Functions.eResizeViewPicture(Me.FPicture, Me.FTPictureInfo.Text, 300)
                End If

            End If
        End With
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton9.Click
        Call ObrazekGrid(FGridIngredients)
    End Sub

   
    Private Sub ToolStripButton16_Click(sender As System.Object, e As System.EventArgs)
        Call ObrazekGrid(FGridProcedures)
    End Sub

    ''' <summary>
    ''' Opens FImportRecipesInternet as a picture chooser for the selected row of either grid and
    ''' writes the chosen name back to the row's picture column.
    ''' </summary>
    Public Sub ObrazekGrid(mGrid As Windows.Forms.DataGridView)
        Dim mIndex As Integer
        Dim mIndexPictures As Integer
        Dim xPath As String
        ' The picture column is chosen by the grid's Name text, 4 for procedures and 6 for
        ' ingredients, so renaming the grid control changes which column is used.
        If mGrid.Name = "FGridProcedures" Then mIndexPictures = 4 _
        Else mIndexPictures = 6
        mIndex = eKucharka.Functions.FSelectRowGrid(mGrid)

        If mIndex > -1 Then
            ' Title rows have no picture, so the chooser opens only for rows whose flag is False.
            If mGrid(1, mIndex).Value = False Then
                With eKucharka.FImportRecipesInternet
                    ' The same form instance serves every call, so the previous row's picture and
                    ' name are cleared first.
                    .FPicture.Image = Nothing
                    .FTPictureInfo.Text = ""
                    If mGrid(mIndexPictures, mIndex).Value <> "" Then
                        ' A value containing a backslash is used as a full path; a bare name is
                        ' looked up under the pictures folder, e.g. procedure "soup.jpg" becomes
                        ' App.Path\PicturesPath\Procedure\soup.jpg.
                        If InStr(mGrid(mIndexPictures, mIndex).Value, "\") <> 0 Then
                            xPath = mGrid(mIndexPictures, mIndex).Value
                        Else
                            If mGrid.Name = "FGridProcedures" Then xPath = eKucharka.App.Path & "\" & eKucharka.App.PicturesPath & "\Procedure\" & mGrid(mIndexPictures, mIndex).Value _
                                Else xPath = eKucharka.App.Path & "\" & eKucharka.App.PicturesPath & "\Ingredient\" & mGrid(mIndexPictures, mIndex).Value
                        End If
                        ' Dir returns an empty string for a missing file, leaving the chooser
                        ' blank, so confirming it without a new choice writes an empty name back
                        ' to the cell.
                        If Dir(xPath) <> "" Then
                            .FPicture.Image = Image.FromFile(xPath.Replace("\"c, IO.Path.DirectorySeparatorChar))
                            .FTPictureInfo.Text = mGrid(mIndexPictures, mIndex).Value
                        End If

                    End If
                    .ShowDialog()
                    ' The cell takes the chooser's name unless FStorno was checked when the modal
                    ' dialog closed.
                    If .FStorno.CheckState <> 1 Then mGrid(mIndexPictures, mIndex).Value = .FTPictureInfo.Text
                End With

                ' The icon is refreshed because the picture name decides between icons 0 and 1.
                If mGrid.Name = "FGridProcedures" Then ProceduresImages(mIndex) Else IngredientsImages(mIndex)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The current text is stored first, so the row exists and is up to date before its picture is
    ''' chosen.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs)
        UlozeniProcedury()
        Call ObrazekGrid(FGridProcedures)
    End Sub

    ''' <summary>
    ''' For ingredient rows the picture button is enabled only when the row is not a title, matching
    ''' the check in ObrazekGrid.
    ''' </summary>
    Public Sub ZmenaRadku(mGrid As Windows.Forms.DataGridView, mIndex As Integer)
        If mIndex > -1 Then
            If mGrid.Name = "FGridIngredients" Then
                Me.ToolStripButton9.Enabled = mGrid(1, mIndex).Value = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Stores the current text, then toggles the selected procedure row's title flag and refreshes
    ''' its icon.
    ''' </summary>
    Private Sub ToolStripButton17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        UlozeniProcedury()
        Dim mIndex As Integer = eKucharka.Functions.FSelectRowGrid(FGridProcedures)
        If mIndex > -1 Then
            If FGridProcedures(1, mIndex).Value = True Then FGridProcedures(1, mIndex).Value = False Else FGridProcedures(1, mIndex).Value = True
            Call ProceduresImages(mIndex)
            Call ZmenaRadku(Me.FGridProcedures, mIndex)
        End If
    End Sub

    Private Sub FTIsOnline_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles FTIsOnline.CheckedChanged
        Call ZmenaOnline()
    End Sub

    Private Sub FTWWW1_Leave(sender As System.Object, e As System.EventArgs) Handles FTWWW1.Leave
        If LCase(Strings.Left(Me.FTWWW1.Text, 7)) = "http://" Then Me.FTWWW1.Text = Strings.Right(Me.FTWWW1.Text, Len(Me.FTWWW1.Text) - 7)
        Me.FTWww.Text = Me.FTWWW1.Text
    End Sub

    Private Sub FTWww_Leave(sender As System.Object, e As System.EventArgs) Handles FTWww.Leave
        If LCase(Strings.Left(Me.FTWww.Text, 7)) = "http://" Then Me.FTWww.Text = Strings.Right(Me.FTWww.Text, Len(Me.FTWww.Text) - 7)
        Me.FTWWW1.Text = Me.FTWww.Text
    End Sub

    Private Sub FTNotConversion_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles FTNotConversion.CheckedChanged
        Call ZmenaPrepocitavani()
    End Sub

    ''' <summary>
    ''' A checked FTNotConversion enables portions and unit; FBOK_Click stores IsNoConversion as the
    ''' opposite, and Validace requires both fields while it is checked.
    ''' </summary>
    Public Sub ZmenaPrepocitavani()
        Me.Label4.Enabled = (Me.FTNotConversion.CheckState <> 0)
        Me.FTBodyCount.Enabled = (Me.FTNotConversion.CheckState <> 0)
        Me.FTUnit.Enabled = (Me.FTNotConversion.CheckState <> 0)
    End Sub

    ''' <summary>
    ''' Switches the form between an online recipe, which keeps only address, search text and
    ''' keywords, and a full recipe with ingredients, procedure, picture and video.
    ''' </summary>
    Public Sub ZmenaOnline()
        Me.Label10.Enabled = (Me.FTIsOnline.CheckState = 1)
        Me.FTSearchText.Enabled = (Me.FTIsOnline.CheckState = 1)
        ' Unchecking FTNotConversion raises its CheckedChanged, so ZmenaPrepocitavani also
        ' disables portions and unit for online recipes.
        If Me.FTIsOnline.CheckState = 1 Then Me.FTNotConversion.CheckState = 0
        Me.FTNotConversion.Enabled = (Me.FTIsOnline.CheckState <> 1)

        Me.FIKlicovaSlova.Visible = (Me.FTIsOnline.CheckState = 1)
        Me.FTabProcedures.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FGridIngredients.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.ToolStrip2.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FTextProcedures.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FPicture.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FBPicture.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FBPictureDelete.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FTPictureInfo.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.WebBrowser_Video.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.Label16.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.FTVideo.Visible = (Me.FTIsOnline.CheckState = 0)
        Me.LinkLabel1.Visible = (Me.FTIsOnline.CheckState = 0)

    End Sub

    ''' <summary>
    ''' Rating and favourite are enabled only while the recipe is marked as verified.
    ''' </summary>
    Public Sub ZmenaVyzkouseno()
        Me.Label7.Enabled = (Me.FTVerifing.CheckState <> 0)
        Me.FTRates.Enabled = (Me.FTVerifing.CheckState <> 0)
        Me.FTFavourite.Enabled = (Me.FTVerifing.CheckState <> 0)
    End Sub

    ''' <summary>
    ''' Validates, copies the form into CashRecipe, saves it and closes the form. xIsChange records
    ''' whether any compared field differs from the cached value.
    ''' </summary>
    Private Sub FBOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBOK.Click
        Dim xIsChange As Boolean = False
        Dim nI As Integer
        Dim nJ As Integer
        Me.FTInfoBar.Visible = True
        ' Each Refresh paints the status text at once, since the rest of the work runs on the UI
        ' thread before the form can repaint.
        Me.FTInfoBar.Text = eKucharka.Functions.Lng("EDR00047") & "..." '"Zpracovávám požadavek..."
        Me.FTInfoBar.Refresh()
        Dim mTestSearchText As String = ""
        If Validace() Then
            Me.FTInfoBar.Text = eKucharka.Functions.Lng("EDR00048") & "..." '"Ovìøuji platnost dat..."
            Me.FTInfoBar.Refresh()
            ' "_IMPORT_" marks a recipe not yet in the database; its empty Id later triggers the
            ' duplicate check.
            If Me.FID.Text = "_IMPORT_" Then CashRecipe.Id = "" Else CashRecipe.Id = Me.FID.Text

            ' Each compared field is checked against the cached value before it is overwritten, so
            ' the order of the two lines matters.
            If CashRecipe.Name <> Me.FTName.Text Then xIsChange = True
            CashRecipe.Name = Me.FTName.Text
            If CashRecipe.Author <> Me.FTAuthor.Text Then xIsChange = True
            CashRecipe.Author = Me.FTAuthor.Text
            If CashRecipe.BodyCount <> Me.FTBodyCount.Value Then xIsChange = True
            CashRecipe.BodyCount = Me.FTBodyCount.Value
            If CashRecipe.Category <> eKucharka.Functions.eCategoryToID(Me.FTCategory.Text) Then xIsChange = True
            CashRecipe.Category = eKucharka.Functions.eCategoryToID(Me.FTCategory.Text)

            ' No selected subcategory (-1) is stored as 0.
            If Me.FTSubCategory.SelectedIndex = -1 Then
                If CashRecipe.SubCategory <> "0" Then xIsChange = True
                CashRecipe.SubCategory = 0
            Else
                If CashRecipe.SubCategory <> Me.FTSubCategory.SelectedIndex Then xIsChange = True
                CashRecipe.SubCategory = Me.FTSubCategory.SelectedIndex
            End If

            If CashRecipe.Country <> CStr(eKucharka.Functions.eCountryToID(Me.FTCountry.Text)) Then xIsChange = True
            CashRecipe.Country = CStr(eKucharka.Functions.eCountryToID(Me.FTCountry.Text))
            ' The date, online flag, picture author, search text and user items are copied without
            ' comparison, so a change in them alone does not set xIsChange.
            CashRecipe.Date_ = Me.FTDate.Value.ToShortDateString
            If CashRecipe.Difficulty <> Me.FTDifficulty.SelectedIndex Then xIsChange = True
            CashRecipe.Difficulty = Me.FTDifficulty.SelectedIndex
            If CashRecipe.Favourite <> (Me.FTFavourite.CheckState = 1) Then xIsChange = True
            CashRecipe.Favourite = (Me.FTFavourite.CheckState = 1)
            If CashRecipe.IsBIO <> (Me.FTIsBio.CheckState = 1) Then xIsChange = True
            CashRecipe.IsBIO = (Me.FTIsBio.CheckState = 1)
            If CashRecipe.IsErrorRecipe <> (Me.FTIsErrorRecipe.CheckState = 1) Then xIsChange = True
            CashRecipe.IsErrorRecipe = (Me.FTIsErrorRecipe.CheckState = 1)
            If CashRecipe.IsNoConversion <> (Me.FTNotConversion.CheckState = 0) Then xIsChange = True
            CashRecipe.IsNoConversion = (Me.FTNotConversion.CheckState = 0)

            CashRecipe.IsOnlineRecipe = (Me.FTIsOnline.CheckState = 1)
            If CashRecipe.IsVerifing <> (Me.FTVerifing.CheckState = 1) Then xIsChange = True
            CashRecipe.IsVerifing = (Me.FTVerifing.CheckState = 1)
            If CashRecipe.Note <> Me.FTNote.Text Then xIsChange = True
            CashRecipe.Note = Me.FTNote.Text

            '============================================================
            'Zmìna pro novou architekturu nahrávání obrázkù
            If CashRecipe.Picture <> Me.FTPictureInfo.Text Then xIsChange = True
            CashRecipe.Picture = Me.FTPictureInfo.Text
            CashRecipe.PictureAuthor = Me.FTAuthorPictureInfo.Text
            '============================================================

            If CashRecipe.Video <> Me.FTVideo.Text Then xIsChange = True
            CashRecipe.Video = Me.FTVideo.Text
            If CashRecipe.Rating <> Me.FTRates.SelectedIndex Then xIsChange = True
            CashRecipe.Rating = Me.FTRates.SelectedIndex
            ' For full recipes this value is replaced later by the text built from the
            ' ingredients; online recipes keep the typed search text.
            CashRecipe.SearchText = Me.FTSearchText.Text
            If CashRecipe.Time <> Me.FTTime.Value Then xIsChange = True
            CashRecipe.Time = Me.FTTime.Value
            If CashRecipe.Unit <> Me.FTUnit.Text Then xIsChange = True
            CashRecipe.Unit = Me.FTUnit.Text
            If CashRecipe.Language <> Me.FTLanguage.Text Then xIsChange = True
            CashRecipe.Language = Me.FTLanguage.Text

            'Uložení user položek do cashe
            If App.UserFieldDefVisible1 Then CashRecipe.UserItem1 = Me.FTUserItem1.Text
            If App.UserFieldDefVisible2 Then CashRecipe.UserItem2 = Me.FTUserItem2.Text
            If App.UserFieldDefVisible3 Then CashRecipe.UserItem3 = Me.FTUserItem3.Text

            '==========================================
            'Nová varianta pro složku internet
            If CashRecipe.WWW <> Me.FTWww.Text Then xIsChange = True
            CashRecipe.WWW = Me.FTWww.Text
            ' Online recipes store no procedure text.
            If CashRecipe.IsOnlineRecipe Then CashRecipe.Procedure = "" Else CashRecipe.Procedure = Me.FTextProcedures.Text

            ' The ingredient list is rebuilt from the grid, each kept row compared with the cached
            ' row at its position. An online recipe keeps a single empty element.
            Dim mOldIngredients() As Ingredients = CashRecipe.Ingredients_
            ' The old array reference is kept while a new one-element array is made, so cached
            ' rows stay available for comparison.
            ReDim CashRecipe.Ingredients_(0)
            If CashRecipe.IsOnlineRecipe = False Then
                nJ = 0 : mTestSearchText = ""
                For nI = 0 To FGridIngredients.Rows.Count - 1
                    ' A row is kept when quantity, unit, text or picture is filled; blank rows,
                    ' such as the trailing one, are dropped and nJ closes the gaps. Example: rows
                    ' "2 g salt", blank, "1 l water" become elements 0 and 1.
                    If FGridIngredients(2, nI).Value <> "" Or FGridIngredients(3, nI).Value <> "" Or FGridIngredients(4, nI).Value <> "" Or FGridIngredients(6, nI).Value <> "" Then
                        ReDim Preserve CashRecipe.Ingredients_(nJ)
                        ' Starting from the cached element at the same position keeps fields the
                        ' grid does not show and lets each column be compared.
                        If mOldIngredients IsNot Nothing AndAlso nJ <= UBound(mOldIngredients) Then CashRecipe.Ingredients_(nJ) = mOldIngredients(nJ)
                        CashRecipe.Ingredients_(nJ).id = Me.FGridIngredients(0, nI).Value
                        If CashRecipe.Ingredients_(nJ).IsTitle <> Me.FGridIngredients(1, nI).Value Then xIsChange = True
                        CashRecipe.Ingredients_(nJ).IsTitle = Me.FGridIngredients(1, nI).Value
                        If CashRecipe.Ingredients_(nJ).Picture <> Me.FGridIngredients(6, nI).Value Then xIsChange = True
                        CashRecipe.Ingredients_(nJ).Picture = Me.FGridIngredients(6, nI).Value
                        '==========================================

                        If CashRecipe.Ingredients_(nJ).Quantity <> Me.FGridIngredients(2, nI).Value Then xIsChange = True
                        CashRecipe.Ingredients_(nJ).Quantity = Me.FGridIngredients(2, nI).Value
                        If CashRecipe.Ingredients_(nJ).Unit <> Me.FGridIngredients(3, nI).Value Then xIsChange = True
                        CashRecipe.Ingredients_(nJ).Unit = Me.FGridIngredients(3, nI).Value
                        If CashRecipe.Ingredients_(nJ).Text <> Me.FGridIngredients(4, nI).Value Then xIsChange = True
                        CashRecipe.Ingredients_(nJ).Text = Me.FGridIngredients(4, nI).Value
                        ' Ingredient texts are joined with spaces to form the search text, e.g.
                        ' "salt water" after trimming.
                        mTestSearchText = mTestSearchText & CashRecipe.Ingredients_(nJ).Text & " "
                        nJ = nJ + 1
                    End If
                Next
                ' A cached row left over, unless it is the single empty element, is a change too.
                If mOldIngredients IsNot Nothing AndAlso nJ <= UBound(mOldIngredients) AndAlso (mOldIngredients(nJ).Quantity & mOldIngredients(nJ).Unit & mOldIngredients(nJ).Text & mOldIngredients(nJ).Picture) <> "" Then xIsChange = True
            End If
            If CashRecipe.IsOnlineRecipe = False Then CashRecipe.SearchText = Trim(mTestSearchText)

            Me.FTInfoBar.Text = eKucharka.Functions.Lng("EDR00049") & " '" & CashRecipe.Name & "'..." '"Aktualizuji recept '' do databáze..."
            Me.FTInfoBar.Refresh()
            ' A new recipe is checked by name and procedure first; a False result abandons the
            ' save and leaves the form open.
            If CashRecipe.Id = "" Then
                If eKucharka.Functions.eExistRecipe(CashRecipe.Name, CashRecipe.Procedure, True, "") = False Then Me.FTInfoBar.Visible = False : Exit Sub
            End If
            ' Any detected change clears IsSending; an unchanged recipe keeps its flag.
            If xIsChange Then CashRecipe.IsSending = False

            ' SaveRecipe reports failure as "ERR"; the form then stays open with the entered data.
            If AuxiliaryFunction.SaveRecipe() = "ERR" Then
                Me.FTInfoBar.Text = eKucharka.Functions.Lng("EDR00050") '"Aktualizace recepetu se nezdaøila..."
                Me.FTInfoBar.Refresh()
            Else
                ' After a successful import save the pending import in the main form is cleared
                ' and the cached HTML recipe id is reset.
                If FID.Text = "_IMPORT_" Then FMain.ClearRecipeImportFMain()
                eKucharka.CashRecipeHtml.Id = ""
                Me.FTInfoBar.Text = eKucharka.Functions.Lng("EDR00051") '"Aktualizace recepetu probìhla úspìšnì."
                Me.FTInfoBar.Refresh()
                mNoQuest = True
                Me.Close()
            End If
        End If
        ' Reached after a failed validation or save, hiding the status bar with whatever text it
        ' held.
        Me.FTInfoBar.Visible = False
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, leaving focus or selection on the offending field.
    ''' Required are name and category, the address for online recipes, and portions and unit while
    ''' conversion is enabled.
    ''' </summary>
    Public Function Validace() As Boolean
        Dim PoleIngredience As String(), nRadek As Integer, nSloupec As Integer, xXX As String, nI As Integer
        Validace = True
        If eKucharka.Functions.mItemValidate(Me.FTName, "") = False Then Validace = False : Exit Function
        If eKucharka.Functions.mItemValidate(Me.FTCategory, "") = False Then Validace = False : Exit Function
        If Me.FTIsOnline.CheckState = 1 Then If eKucharka.Functions.mItemValidate(Me.FTWWW1, "") = False Then Validace = False : Exit Function

        If Me.FTNotConversion.CheckState = 1 Then
            If eKucharka.Functions.mItemValidate(Me.FTBodyCount, "") = False Then Validace = False : Exit Function
            If eKucharka.Functions.mItemValidate(Me.FTUnit, "") = False Then Validace = False : Exit Function
        End If

        'Test Validace čísla
        With Me.FGridIngredients
            For nI = 0 To .Rows.Count - 1
                ' The quantity must be empty or numeric: "250" passes, "a pinch" fails; Trim turns
                ' an empty cell into "".
                If Trim(.Item(2, nI).Value) <> "" And IsNumeric(.Item(2, nI).Value) = False Then

                    ' The selected cell comes back as "row,column" or "-1"; it is deselected so
                    ' only the faulty quantity cell ends up selected.
                    xXX = eKucharka.Functions.FSelectCellGrid(Me.FGridIngredients)
                    If xXX <> "-1" Then
                        PoleIngredience = Split(xXX, ",")
                        nRadek = PoleIngredience(0)
                        nSloupec = PoleIngredience(1)
                        .Item(nSloupec, nRadek).Selected = False
                    End If
                   
                    ' The faulty cell is selected and put into edit mode before the message, so
                    ' the user can correct it right after closing it.
                    .Item(2, nI).Selected = True
                    .BeginEdit(True)
                    MsgBox(eKucharka.Functions.Lng("ERR00010") & " '" & .Columns(2).HeaderText & "'!" & vbCrLf & eKucharka.Functions.Lng("ERR00014") & ".", MsgBoxStyle.Critical, eKucharka.Functions.Lng("ERR00011"))
                    Validace = False : Exit Function
                End If
            Next
        End With

    End Function

End Class

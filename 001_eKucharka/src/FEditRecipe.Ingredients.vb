' Handles the ingredient grid and the picture fields of the recipe editor. Grid cell events record
' the current cell in mActualColumn and mActualRow, and for column 3 (the unit) the floating text
' box Text_Unit and the drop-down Combobox_IngredientUnits stand in for the grid's editor, writing
' their text back into that cell. Free text in column 4 is split by eReformatIngredients into
' quantity, unit and text when those cells are empty, and column 2 is checked for numbers.
' Hovering column 5 shows a scaled preview of the picture named in column 6. IsEditFields compares
' every form field and the filled grid rows with CashRecipeHtml to tell whether an existing recipe
' was changed.
Partial Public Class FEditRecipe
    Inherits System.Windows.Forms.Form

#Region "Properties declaration"

#End Region

    Private Sub FTVerifing_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTVerifing.CheckedChanged
        ZmenaVyzkouseno()
    End Sub

    ''' <summary>
    ''' Lets the user pick an author picture, starting from the path already in FTAuthorPictureInfo.
    ''' On OK the path is stored, the image is loaded and the picture box is passed through
    ''' eResizeViewPicture with 200 and 300.
    ''' </summary>
    Private Sub FBAuthorPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBAuthorPicture.Click

        With OpenFileDialog1
            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = "All Image Formats (*.bmp;*.jpg;*.jpeg;*.gif;*.tif)|*.bmp;*.jpg;*.jpeg;*.gif;*.tif|Bitmaps (*.bmp)|*.bmp|GIFs (*.gif)|*.gif|JPEGs (*.jpg)|*.jpg;*.jpeg|TIFs (*.tif)|*.tif"
            .FilterIndex = 1
            .FileName = FTAuthorPictureInfo.Text
            If .ShowDialog = Windows.Forms.DialogResult.OK AndAlso .FileName <> "" Then
                ' The stored path uses backslashes, the same form the rest of this file builds
                ' paths in before turning them back with DirectorySeparatorChar when opening
                ' files.
                FTAuthorPictureInfo.Text = .FileName.Replace(IO.Path.DirectorySeparatorChar, "\"c)
                FPictureAuthor.Image = Image.FromFile(.FileName)
                ' The returned control is assigned back to the FPictureAuthor field, so the form
                ' refers to whatever eResizeViewPicture returns from then on.
                FPictureAuthor = Functions.eResizeViewPicture(FPictureAuthor, 200, 300)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Entering any cell starts editing and records its position. The key, text and focus handlers
    ''' below use mActualColumn and mActualRow as their target cell.
    ''' </summary>
    Private Sub FGridIngredients_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellEnter
        FGridIngredients.BeginEdit(False)

        mActualColumn = e.ColumnIndex
        mActualRow = e.RowIndex

        ' Column 3 holds the unit. The grid's own editor is not used there: the floating text box
        ' takes the cell's text and the focus, and the combo box is placed under the row.
        If e.ColumnIndex = 3 Then
            Text_Unit.Text = CStr(FGridIngredients.Item(e.ColumnIndex, e.RowIndex).Value)
            Text_Unit.Visible = True
            ' For row 2 with 22-pixel rows, Top is (2+1)*22+31 = 97, and Text_Unit then sits at
            ' 97-22 = 75. The formula uses this row's height for every row above it and does not
            ' include scrolling.
            Combobox_IngredientUnits.Top = ((e.RowIndex + 1) * FGridIngredients.Rows(e.RowIndex).Height) + 31
            Combobox_IngredientUnits.Left = FGridIngredients.Columns(2).Width + 7
            Combobox_IngredientUnits.Width = FGridIngredients.Columns(e.ColumnIndex).Width
            Text_Unit.Width = Combobox_IngredientUnits.Width + 1
            Text_Unit.Height = FGridIngredients.Rows(e.RowIndex).Height + 20
            Text_Unit.Top = Combobox_IngredientUnits.Top - 22
            Text_Unit.Left = Combobox_IngredientUnits.Left
            Text_Unit.Focus()
        Else
            ' Leaving the unit column hides both overlay controls, so they don't cover other
            ' cells.
            Combobox_IngredientUnits.Visible = False
            Text_Unit.Visible = False
        End If
    End Sub

    Private Sub FGridIngredients_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellValueChanged

    End Sub

    ''' <summary>
    ''' Closes the form; nothing is written back here.
    ''' </summary>
    Private Sub FBStorno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBStorno.Click
        Me.Close()
    End Sub

    Private Sub FBAuthorPictureDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBAuthorPictureDelete.Click
        ' Any answer other than Yes leaves the picture as it is. The path text is cleared too,
        ' because IsEditFields compares FTAuthorPictureInfo.Text with the stored author picture.
        If MsgBox(Functions.Lng("GLO00008") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Functions.Lng("GLO00007")) <> MsgBoxResult.Yes Then Exit Sub
        FPictureAuthor.Image = Nothing
        FTAuthorPictureInfo.Text = ""
    End Sub

    Private Sub FBPictureDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBPictureDelete.Click
        ' Same confirmation as for the author picture; clearing FTPictureInfo makes IsEditFields
        ' see a change against CashRecipeHtml.Picture.
        If MsgBox(Functions.Lng("GLO00008") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Functions.Lng("GLO00007")) <> MsgBoxResult.Yes Then Exit Sub
        FPicture.Image = Nothing
        FTPictureInfo.Text = ""
    End Sub

    Private Sub FTNovaJednotka_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub FTName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTName.TextChanged
        ' Mirrors the recipe name into the label as it is typed.
        FLName.Text = FTName.Text
    End Sub

    Private Sub Combobox_IngredientUnits_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combobox_IngredientUnits.LostFocus
        ' Hiding the list when it loses focus also stops its TextChanged handler from writing into
        ' the grid.
        Combobox_IngredientUnits.Visible = False
    End Sub

    Private Sub Combobox_IngredientUnits_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Combobox_IngredientUnits.TextChanged
        ' Only while the list is visible does its text go straight into the unit cell of the
        ' current row.
        If Combobox_IngredientUnits.Visible Then
            FGridIngredients.Item(3, mActualRow).Value = Combobox_IngredientUnits.Text
        End If
    End Sub

    Private Sub Combobox_IngredientUnits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combobox_IngredientUnits.Click

        ' Copies the chosen unit into Text_Unit only while the unit cell is being edited;
        ' Text_Unit's TextChanged handler then writes it into the grid.
        If Combobox_IngredientUnits.Visible And mActualColumn = 3 And FGridIngredients.IsCurrentCellInEditMode Then Text_Unit.Text = Combobox_IngredientUnits.Text

    End Sub

    ''' <summary>
    ''' Keyboard handling for the overlay. Enter moves down a row and adds a row when on the last
    ''' one. Down and Up move within range, and Alt+Down opens the list. Tab, or Right with the
    ''' caret at the end, moves a column right; Left with the caret at the start moves left.
    ''' Backspace or Delete sets mLastBackspace.
    ''' </summary>
    Private Sub Text_Unit_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text_Unit.KeyDown
        ' The flag is reset on every key, so only a deletion just before the text change stops
        ' auto-completion.
        mLastBackspace = False
        If e.KeyCode = Keys.Enter Then
            Dim ActualRow As Integer = CInt(mActualRow)
            ' For example, with 3 rows and the cursor in row 2, 3 <= 3 holds, so a row is added
            ' before row 3 is selected.
            If FGridIngredients.Rows.Count <= mActualRow + 1 Then FGridIngredients.Rows.Add()
            FGridIngredients.Item(mActualColumn, ActualRow + 1).Selected = True
            Text_Unit.Focus()
        ElseIf e.KeyCode = Keys.Down And e.Alt = False Then
            If FGridIngredients.Rows.Count > mActualRow + 1 Then
                FGridIngredients.Item(mActualColumn, mActualRow + 1).Selected = True
                Text_Unit.Focus()
            End If
        ElseIf e.KeyCode = Keys.Down And e.Alt = True Then
            ' Shows the list and moves focus into it; its own KeyDown then handles Enter and
            ' Escape.
            Combobox_IngredientUnits.Visible = True
            Combobox_IngredientUnits.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            If mActualRow > 0 Then
                FGridIngredients.Item(mActualColumn, mActualRow - 1).Selected = True
                Text_Unit.Focus()
            End If
        ElseIf (e.KeyCode = Keys.Tab And e.Shift = False) Or (e.KeyCode = Keys.Right And Text_Unit.SelectionStart = Len(Text_Unit.Text)) Then
            FGridIngredients.Item(mActualColumn + 1, mActualRow).Selected = True
        ElseIf e.KeyCode = Keys.Left And Text_Unit.SelectionStart = 0 Then
            FGridIngredients.Item(mActualColumn - 1, mActualRow).Selected = True
        ElseIf e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            ' Read by Text_Unit_TextChanged to skip completing the text right after a deletion.
            mLastBackspace = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps the unit cell and the list in step with typing. Non-blank text shows the list and the
    ''' text goes into the grid cell. When FindString returns an index above 0, the box is completed
    ''' to that item and the added tail is selected, unless the change came from Backspace or
    ''' Delete.
    ''' </summary>
    Private Sub Text_Unit_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Unit.TextChanged
        If Text_Unit.Visible And mActualColumn = 3 Then
            If Trim(Text_Unit.Text) <> "" Then
                Combobox_IngredientUnits.Visible = True
            Else
                Combobox_IngredientUnits.Visible = False
            End If
            ' RefreshEdit makes the grid's editing control show the value just written.
            FGridIngredients.Item(mActualColumn, mActualRow).Value = Text_Unit.Text : FGridIngredients.RefreshEdit()
            If Combobox_IngredientUnits.Visible Then
                Dim i As Integer = Combobox_IngredientUnits.FindString(Text_Unit.Text)
                If i > 0 Then
                    Combobox_IngredientUnits.SelectedIndex = i
                    ' For example, typing "gr" with the caret at 2 and a match "gram" sets the
                    ' text to "gram" and selects 2 characters from position 2, so the next key
                    ' overwrites the suggested "am".
                    Dim mActSelectionStart As Integer = Text_Unit.SelectionStart
                    If Not mLastBackspace Then
                        Text_Unit.Text = Combobox_IngredientUnits.Items(i).ToString
                        Text_Unit.SelectionStart = mActSelectionStart
                        Text_Unit.SelectionLength = Len(Text_Unit.Text) - mActSelectionStart
                    End If
                    ' The flag is cleared once used, so only one change is skipped per deletion.
                    mLastBackspace = False
                End If
            Else
                mLastBackspace = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' FocusButton serves as the exit from the overlay. Enter in the list moves focus here, which
    ''' hides Text_Unit and selects column 4, the text column, in the same row.
    ''' </summary>
    Private Sub FocusButton_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FocusButton.GotFocus
        Text_Unit.Visible = False
        FGridIngredients.Item(4, mActualRow).Selected = True
    End Sub

    Private Sub Combobox_IngredientUnits_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combobox_IngredientUnits.KeyDown
        ' Enter copies the list's text into Text_Unit, and so into the grid, and then leaves
        ' through FocusButton. Escape returns to the text box and hides the list.
        If e.KeyCode = Keys.Enter Then
            If Combobox_IngredientUnits.Visible And mActualColumn = 3 And FGridIngredients.IsCurrentCellInEditMode Then
                Text_Unit.Text = Combobox_IngredientUnits.Text
                FocusButton.Focus()
            End If
        ElseIf e.KeyCode = Keys.Escape AndAlso Text_Unit.Visible Then
            Text_Unit.Focus()
            Combobox_IngredientUnits.Visible = False
        End If
    End Sub

    Private Sub FGridIngredients_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellMouseEnter
        ' Hover preview for column 5 of a data row. Column 6 holds the picture name: a name
        ' without a backslash is looked up in the Ingredient folder under App.Path and
        ' App.PicturesPath, and any other value is taken as a full path.
        If e.ColumnIndex = 5 And e.RowIndex >= 0 Then
            If FGridIngredients.Item(6, e.RowIndex).Value <> "" Then
                Dim sFile As String = ""
                If InStr(FGridIngredients.Item(6, e.RowIndex).Value, "\") = 0 Then
                    sFile = App.Path & "\" & App.PicturesPath & "\Ingredient\" & FGridIngredients.Item(6, e.RowIndex).Value
                Else
                    sFile = FGridIngredients.Item(6, e.RowIndex).Value
                End If
                If System.IO.File.Exists(sFile) Then
                    FPicturePreview.Image = Image.FromFile(sFile.Replace("\"c, IO.Path.DirectorySeparatorChar))
                Else
                    ' When the file is missing, ErrorPicture.jpg from App.Path is shown instead.
                    FPicturePreview.Image = Image.FromFile((App.Path & "\ErrorPicture.jpg").Replace("\"c, IO.Path.DirectorySeparatorChar))
                End If
                If Not FPicturePreview.Image Is Nothing Then
                    ' The longer side is capped at 300 pixels and the other side is scaled by the
                    ' aspect ratio. For example, 600x400 gives a ratio of 0.667 and a 300x200
                    ' preview. An image of up to 300 on its longer side keeps its size.
                    If FPicturePreview.Image.Width > FPicturePreview.Image.Height Then
                        If FPicturePreview.Image.Width > 300 Then
                            FPicturePreview.Width = 300
                            Dim Pomer As Double = FPicturePreview.Image.Height / FPicturePreview.Image.Width
                            FPicturePreview.Height = 300 * Pomer
                        Else
                            FPicturePreview.Width = FPicturePreview.Image.Width
                            FPicturePreview.Height = FPicturePreview.Image.Height
                        End If
                    Else
                        ' For example, a 200x500 image gives a ratio of 0.4 and a 120x300 preview.
                        If FPicturePreview.Image.Height > 300 Then
                            FPicturePreview.Height = 300
                            Dim Pomer As Double = FPicturePreview.Image.Width / FPicturePreview.Image.Height
                            FPicturePreview.Width = 300 * Pomer
                        Else
                            FPicturePreview.Width = FPicturePreview.Image.Width
                            FPicturePreview.Height = FPicturePreview.Image.Height
                        End If
                    End If
                End If
                ' The frame around the preview is 7 pixels wider and 22 pixels taller than the
                ' picture.
                FPictureBox.Width = FPicturePreview.Width + 7
                FPictureBox.Height = FPicturePreview.Height + 22
                FPictureBox.Visible = True
            End If
        End If
    End Sub

    Private Sub FGridIngredients_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellMouseLeave
        ' Hides the preview whenever the pointer leaves any cell.
        FPictureBox.Visible = False
    End Sub

    Private Sub FGridIngredients_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) _
                                                 Handles FGridIngredients.CellValidating

        ' Column 2 (quantity) accepts numeric or empty text only. Otherwise a message naming the
        ' column header is shown, and e.Cancel keeps the user in the cell. RowIndex > -1 skips the
        ' header row.
        If e.ColumnIndex = 2 And e.RowIndex > -1 Then
            If Not IsNumeric(FGridIngredients.EditingControl.Text) And FGridIngredients.EditingControl.Text <> "" Then
                MsgBox(Functions.Lng("ERR00010") & " '" & FGridIngredients.Columns(2).HeaderText & "'!" & vbNewLine & Functions.Lng("ERR00014") & ".", MsgBoxStyle.Critical, Functions.Lng("ERR00011"))
                e.Cancel = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' When text is entered in column 4 with the unit and quantity empty, the free text is passed
    ''' to eReformatIngredients and its parts are spread over the columns. Mono commits the cell only
    ''' after CellValidated, so CellLeave runs it too; a row already parsed is left alone.
    ''' </summary>
    Private Sub FGridIngredients_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellValidated, FGridIngredients.CellLeave
        If e.ColumnIndex = 4 Then
            If FGridIngredients.Item(e.ColumnIndex, e.RowIndex).Value <> "" And FGridIngredients.Item(e.ColumnIndex - 1, e.RowIndex).Value = "" And FGridIngredients.Item(e.ColumnIndex - 2, e.RowIndex).Value = "" Then
                '== Do chyby tam dal nejakou zkratku, ale nevyplnil pocet kusu. K tomu jeste neco dopsal
                'TOTO SPRAVI PROGRAM
                Dim Text As String = FGridIngredients.Item(e.ColumnIndex, e.RowIndex).Value
                Dim Suroviny(0) As Ingredients
                eReformatIngredients(Text, Suroviny)
                ' The parsed parts are applied only when the text yields a single ingredient
                ' (upper bound 0). Otherwise the row is left as typed.
                If UBound(Suroviny) = 0 Then
                    '== Pokud se jedna o jednoduche zadani, tak nahodim pocet kusu na 1
                    If ((CDbl(Suroviny(0).Quantity) = 0 And Suroviny(0).Unit = "") And FGridIngredients.Item(1, e.RowIndex).Value = False) Then
                        If Microsoft.VisualBasic.Right(Suroviny(0).Text, 1) = ":" Then
                            FGridIngredients.Item(1, e.RowIndex).Value = True
                            IngredientsImages(e.RowIndex)
                        End If
                    Else
                        ' Otherwise each non-empty part fills its own column. For example,
                        ' quantity 2, unit "kg" and text "flour" go to columns 2, 3 and 4.
                        If CDbl(Suroviny(0).Quantity) > 0 Then FGridIngredients.Item(2, e.RowIndex).Value = Suroviny(0).Quantity
                        If Suroviny(0).Unit <> "" Then FGridIngredients.Item(3, e.RowIndex).Value = Suroviny(0).Unit
                        If Suroviny(0).Text <> "" Then FGridIngredients.Item(4, e.RowIndex).Value = Suroviny(0).Text
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Passes the video field's text and the browser control to ShowVideo.
        ShowVideo(WebBrowser_Video, FTVideo.Text)
    End Sub

    ''' <summary>
    ''' Returns True at the first field that differs from CashRecipeHtml. This applies only to an
    ''' existing recipe: when FID is empty or "_IMPORT_", the result is always False.
    ''' </summary>
    Public Function IsEditFields() As Boolean
        '=== 14.5.2014
        Dim OldIngredients() As Ingredients = CashRecipeHtml.Ingredients_
        Dim NewIngredients(0) As Ingredients
        Dim j As Integer
        ' A row counts as an ingredient when its quantity, unit, text or picture is non-empty; an
        ' id or a title flag alone does not.
        For i As Integer = 0 To FGridIngredients.Rows.Count - 1
            If FGridIngredients.Item(2, i).Value <> "" Or _
             FGridIngredients.Item(3, i).Value <> "" Or _
             FGridIngredients.Item(4, i).Value <> "" Or _
             FGridIngredients.Item(6, i).Value <> "" Then
                ' j counts the kept rows, and ReDim Preserve grows the array one slot at a time.
                ' With no kept rows, NewIngredients stays at the single empty element from its
                ' declaration.
                ReDim Preserve NewIngredients(j)
                NewIngredients(j).id = FGridIngredients.Item(0, i).Value
                NewIngredients(j).IsTitle = FGridIngredients.Item(1, i).Value
                NewIngredients(j).Picture = FGridIngredients.Item(6, i).Value
                NewIngredients(j).Quantity = FGridIngredients.Item(2, i).Value
                NewIngredients(j).Unit = FGridIngredients.Item(3, i).Value
                NewIngredients(j).Text = FGridIngredients.Item(4, i).Value
                j = j + 1
            End If
        Next i
        If FID.Text <> "" And FID.Text <> "_IMPORT_" Then 'soucasne editace
            If CashRecipeHtml.Name <> FTName.Text Then Return True
            ' The dates are compared as text: the converted stored integer against the picker's
            ' date as short text (Mono gives an empty Text until the picker's tab has been shown).
            If eIntegerToDate(CashRecipeHtml.Date_) <> FTDate.Value.ToShortDateString Then Return True
            If FTBodyCount.Value <> CashRecipeHtml.BodyCount Then Return True
            If FTUnit.Text <> CashRecipeHtml.Unit Then Return True
            If FTLanguage.Text <> CashRecipeHtml.Language Then Return True
            If FTRates.SelectedIndex <> CashRecipeHtml.Rating Then Return True
            If FTDifficulty.SelectedIndex <> CashRecipeHtml.Difficulty Then Return True
            If FTTime.Value <> CashRecipeHtml.Time Then Return True
            ' The country is stored as an ID, so the shown text is converted with eCountryToID
            ' before comparing.
            If eCountryToID(FTCountry.Text) <> CashRecipeHtml.Country Then Return True
            If FTIsOnline.Checked <> CashRecipeHtml.IsOnlineRecipe Then Return True
            If FTVerifing.Checked <> CashRecipeHtml.IsVerifing Then Return True
            If FTNotConversion.Checked = CashRecipeHtml.IsNoConversion Then Return True
            If FTFavourite.Checked <> CashRecipeHtml.Favourite Then Return True
            If FTIsErrorRecipe.Checked <> CashRecipeHtml.IsErrorRecipe Then Return True
            If FTIsBio.Checked <> CashRecipeHtml.IsBIO Then Return True
            If FTWww.Text <> CashRecipeHtml.WWW Then Return True
            If FTAuthor.Text <> CashRecipeHtml.Author Then Return True
            If FTVideo.Text <> CashRecipeHtml.Video Then Return True
            If FTPictureInfo.Text <> CashRecipeHtml.Picture Then Return True
            If FTAuthorPictureInfo.Text <> CashRecipeHtml.PictureAuthor Then Return True
            If FTextProcedures.Text <> CashRecipeHtml.Procedure Then Return True
            If FTUserItem1.Text <> CashRecipeHtml.UserItem1 Then Return True
            If FTUserItem2.Text <> CashRecipeHtml.UserItem2 Then Return True
            If FTUserItem3.Text <> CashRecipeHtml.UserItem3 Then Return True
            If FTNote.Text <> CashRecipeHtml.Note Then Return True
            ' Load shows the search text only for an online recipe; an offline one keeps it from the ingredients.
            If FTSearchText.Text <> CashRecipeHtml.SearchText And FTIsOnline.Checked Then Return True
            ' The subcategory is stored as text, so the selected index is converted with CStr
            ' first.
            If CStr(FTSubCategory.SelectedIndex) <> CashRecipeHtml.SubCategory Then Return True
            ' Comparing upper bounds first lets the loop index both arrays over the same range.
            ' Rows are compared by position, so reordering them also counts as a change.
            If UBound(NewIngredients) <> UBound(OldIngredients) Then Return True
            For i As Integer = 0 To UBound(OldIngredients)
                If NewIngredients(i).id <> OldIngredients(i).id Then Return True
                If NewIngredients(i).IsTitle <> OldIngredients(i).IsTitle Then Return True
                If NewIngredients(i).Picture <> OldIngredients(i).Picture Then Return True
                If NewIngredients(i).Quantity <> OldIngredients(i).Quantity Then Return True
                If NewIngredients(i).Text <> OldIngredients(i).Text Then Return True
                If NewIngredients(i).Unit <> OldIngredients(i).Unit Then Return True
            Next
        End If

        Return False

    End Function

    Private Sub FGridIngredients_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellContentClick

    End Sub

End Class

' Handles the recipe grid's context-menu actions, the embedded web browser and the grid filter
' controls of the main form. Single-row actions read the recipe ID from column 0 of row
' mGridRowIndex once mIndexCellGrid(FGrid) succeeds, update the Recipe table through ExecuteSQL,
' and change the grid and CashRecipeHtml only when the result is "OK". Multi-row actions first
' call eSetSelect to fill SelectedIds, and open their dialog only when that array holds something.
' mNavigateDocument decides whether address-bar text goes to the RTF box, the browser or a search
' query. Filter controls store their choice in App and call NodeSelect to reload the grid.
Imports System.IO.Path
Imports System.Web.HttpUtility
Imports CustomControls

Imports eKucharka.Structures

Partial Public Class FMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sits over the browser; it is shown only for addresses ending in .rtf and hidden again by
    ''' mNavigateDocument or when the browser's title changes.
    ''' </summary>
    Friend WithEvents RTFBox As System.Windows.Forms.RichTextBox
    ''' <summary>
    ''' Restarted on every grid selection change, so its Tick arrives only once the selection has
    ''' stayed unchanged for a full interval.
    ''' </summary>
    Friend WithEvents FTView As System.Windows.Forms.Timer

#Region " --- Recipe YES and NO "


    ''' <summary>
    ''' Reads the stored rFavourite and writes the opposite value, so each click flips the flag.
    ''' </summary>
    Private Sub FMGFavourite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGFavourite.Click

        If mIndexCellGrid(FGrid) Then
            ' A row with an empty ID in column 0 is skipped without any SQL.
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                Dim sRes As String = SelectSQL("Select rFavourite FROM Recipe WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0))

                ' Any result other than "1" or "True", including an empty one, turns the favourite on.
                If mCBool(sRes) Then
                    sRes = ExecuteSQL("UPDATE Recipe SET rFavourite=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                Else
                    sRes = ExecuteSQL("UPDATE Recipe SET rFavourite=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                End If

                ' sRes now holds the UPDATE result; only "OK" counts as success, and the grid is
                ' not redrawn in either case.
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                End If
            End If
        End If

    End Sub

#End Region


#Region " --- Work with rData --- "


    Private Sub FBUp_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FSplitH.SplitterDistance = 0
    End Sub

    Private Sub FBDown_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Leaves 46 pixels below the splitter; with a height of 600 the distance becomes 554.
        FSplitH.SplitterDistance = FSplitH.Height - 46
    End Sub

    Private Sub FBCenter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The division gives a Double that is rounded to an Integer on assignment, so a height of
        ' 601 gives 300.
        FSplitH.SplitterDistance = FSplitH.Height / 2
    End Sub

    Private Sub FMEdits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mMassCorrection()
    End Sub

    Private Sub FMGError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGError.Click
        Dim sRes As String

        ' A menu caption ending in "..." turns this item into bulk deletion; otherwise it reports
        ' the first selected recipe.
        If Microsoft.VisualBasic.Right(FMGError.Text, 3) = "..." Then
            mDeleteRecipes()
        Else
            eSetSelect(FGrid, True)
            If SelectedIds(0) <> "" Then
                ' Clears rIsErrorRecipe and sets rErrorSending in one statement; the grid row is
                ' removed only when the update returns "OK".
                sRes = ExecuteSQL("UPDATE Recipe SET rIsErrorRecipe=0, rErrorSending=1 WHERE rID=" & SaveField(SelectedIds(0), 0), "")
                If sRes = "OK" Then
                    mGridRowRemove(SelectedIds(0))
                End If
            End If
        End If
    End Sub

#End Region


    Private Sub FMWHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FMWAdres.Text = "http://www.recipes.example"
        FHtmW.Navigate(FMWAdres.Text)
    End Sub

    Private Sub FMWRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FHtml.Refresh()
    End Sub

    Private Sub FMWBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FMWNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FHtml.GoForward()
    End Sub

    Private Sub FMWAdress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            FHtmW.Navigate(FMWAdres.Text)
        End If
    End Sub

    ''' <summary>
    ''' PictureBox15 to PictureBox21 form the browser toolbar: back, forward, refresh, stop, home
    ''' and go.
    ''' </summary>
    Private Sub ToolStripButton12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox21.Click
        FHtmW.Navigate(FMWAdres.Text)
    End Sub

    Private Sub ToolStripButton11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox19.Click
        FMWAdres.Text = "http://www.recipes.example"
        FHtmW.Navigate(FMWAdres.Text)
    End Sub

    Private Sub ToolStripButton10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox18.Click
        FHtmW.Stop()
    End Sub

    Private Sub ToolStripButton9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox17.Click
        FHtmW.Refresh()
    End Sub

    Private Sub ToolStripButton8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox16.Click
        FHtmW.GoForward()
    End Sub

    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox15.Click
        FHtmW.GoBack()
    End Sub

    ''' <summary>
    ''' Enter in the address box goes through the same routing as choosing an entry from its list.
    ''' </summary>
    Private Sub FMWAdres_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FMWAdres.KeyDown
        If e.KeyCode = Keys.Enter Then
            mNavigateDocument(FMWAdres.Text)
        End If
    End Sub

    Private Sub FMWAdres_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FMWAdres.SelectedIndexChanged
        mNavigateDocument(FMWAdres.Text)
    End Sub

    ''' <summary>
    ''' Routes an address in this order: a name ending in .rtf (any case) is loaded into RTFBox,
    ''' text that looks like a URL goes to the browser, and anything else becomes a web search. For
    ''' example, "menu.rtf" opens in the RTF box, "example.cz" is navigated to, and "svickova" is
    ''' searched for.
    ''' </summary>
    Public Sub mNavigateDocument(ByVal mAddress As String)
        Dim lg As String

        If UCase(Microsoft.VisualBasic.Right(mAddress, 4)) = ".RTF" Then
            If Not RTFBox.Visible Then RTFBox.Visible = True
            RTFBox.LoadFile(mAddress)
        Else
            If RTFBox.Visible Then RTFBox.Visible = False
            If LCase(Microsoft.VisualBasic.Left(mAddress, 7)) = "http://" Or LCase(Microsoft.VisualBasic.Left(mAddress, 3)) = "www" Or InStr(mAddress, ".") > 0 Then
                FHtmW.Navigate(mAddress)
            Else
                ' The same two-letter code sets both the search interface language (hl) and the
                ' result language filter (lr=lang_); languages other than Czech and Slovak fall
                ' back to "en".
                Select Case App.Language
                    Case "czech"
                        lg = "cs"
                    Case "slovak"
                        lg = "sk"
                    Case Else
                        lg = "en"
                End Select
                FHtmW.Navigate("http://www.google.cz/search?num=100&hl=" & lg & "&q=" & mGoogleConvert(mAddress) & "&lr=lang_" & lg)
            End If
            ' Focus moves to the browser only on the web and search paths, not after loading an
            ' RTF file.
            FHtmW.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keeps the address box showing the URL actually loaded, including after redirects or links
    ''' clicked inside the page.
    ''' </summary>
    Private Sub FHtmW_DocumentTitleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FHtmW.DocumentTitleChanged
        If RTFBox.Visible Then RTFBox.Visible = False
        FMWAdres.Text = FHtmW.Url.ToString
    End Sub

#Region " --- Rating --- "

    ''' <summary>
    ''' Unlike ratings 1 to 5, this only resets rRating, leaves rVerifing unchanged, and takes image
    ''' 0 from FImageGrid of a temporary FMain that is disposed at the end.
    ''' </summary>
    Private Sub FMGRating0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating0.Click
        Dim fm As New FMain
        Dim sRes As String


        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ' Clears rSending only for recipes whose rIsOnlineRecipe is 0; the result of
                    ' this second update is not checked.
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    ' Column 5 shows the rating picture, so the row updates without reloading the
                    ' grid.
                    FGrid.Item(5, mGridRowIndex).Value = fm.FImageGrid.Images.Item(0)
                    ' Only the cached recipe's Rating field is changed here; its other fields stay
                    ' as they were loaded.
                    CashRecipeHtml.Rating = 0
                End If
            End If
        End If
        fm.Dispose()
        fm = Nothing
    End Sub

    ''' <summary>
    ''' Ratings 1 to 5 follow one pattern: rating N writes rRating=N, rSending=0 and rVerifing=1,
    ''' then shows FImageFavourite image N in column 5 and sets CashRecipeHtml.Rating to N.
    ''' </summary>
    Private Sub FMGRating5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating5.Click
        Dim sRes As String

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=5, rSending=0, rVerifing=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    FGrid.Item(5, mGridRowIndex).Value = FImageFavourite.Images.Item(5)
                    CashRecipeHtml.Rating = 5
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rating 4 variant of the pattern above, using image index 4.
    ''' </summary>
    Private Sub FMGRating4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating4.Click
        Dim sRes As String

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=4, rSending=0, rVerifing=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    FGrid.Item(5, mGridRowIndex).Value = FImageFavourite.Images.Item(4)
                    CashRecipeHtml.Rating = 4
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rating 3 variant, using image index 3.
    ''' </summary>
    Private Sub FMGRating3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating3.Click
        Dim sRes As String

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=3, rSending=0, rVerifing=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    FGrid.Item(5, mGridRowIndex).Value = FImageFavourite.Images.Item(3)
                    CashRecipeHtml.Rating = 3
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rating 2 variant, using image index 2.
    ''' </summary>
    Private Sub FMGRating2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating2.Click
        Dim sRes As String

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=2, rSending=0, rVerifing=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    FGrid.Item(5, mGridRowIndex).Value = FImageFavourite.Images.Item(2)
                    CashRecipeHtml.Rating = 2
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rating 1 variant, using image index 1.
    ''' </summary>
    Private Sub FMGRating1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGRating1.Click
        Dim sRes As String

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                sRes = ExecuteSQL("UPDATE Recipe SET rRating=1, rSending=0, rVerifing=1 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0), "")
                If sRes <> "OK" Then
                    MsgBox(Lng("ERR00016") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
                Else
                    ExecuteSQL("UPDATE Recipe SET rSending=0 WHERE rID=" & SaveField(FGrid.Item(0, mGridRowIndex).Value, 0) & " AND rIsOnlineRecipe = 0", "")
                    FGrid.Item(5, mGridRowIndex).Value = FImageFavourite.Images.Item(1)
                    CashRecipeHtml.Rating = 1
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Asks for confirmation using the column 3 text of the current row, then deletes that single
    ''' recipe by its column 0 ID.
    ''' </summary>
    Private Sub FMGDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If mIndexCellGrid(FGrid) Then
            If MsgBox(Lng("GLO00013") & " '" & FGrid.Item(3, mGridRowIndex).Value & "' ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Lng("GLO00007")) = MsgBoxResult.Yes Then
                Dim sRes As String = mDeleteRecipe(FGrid.Item(0, mGridRowIndex).Value)

                ' mDeleteRecipe reports success as the string "True"; any other result leaves the
                ' grid untouched and shows no message.
                If sRes = "True" Then
                    ' Removes the row by index without reloading, so the other rows keep their
                    ' positions.
                    FGrid.Rows.RemoveAt(mGridRowIndex)
                    MsgBox(Lng("GLO00014") & ".", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, Lng("GLO00015"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses between editors based on the size of the selection: two or more rows open mass
    ''' correction, and exactly one non-empty ID opens mEditRecipe, which works on mGridRowIndex.
    ''' </summary>
    Private Sub FMGEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGEdit.Click

        'Aktualizace receptu
        eSetSelect(FGrid, False)
        ' UBound above 0 means at least two IDs; otherwise the single entry must be non-empty. For
        ' example, SelectedIds = {"12"} gives UBound 0 with a non-empty ID, so a single edit
        ' follows.
        If UBound(SelectedIds) > 0 Or SelectedIds(0) <> "" Then
            If UBound(SelectedIds) > 0 Then
                mMassCorrection(False)
            Else
                mEditRecipe()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the editor with a blank FID and a single empty SelectedIds entry, so no previous
    ''' selection carries over.
    ''' </summary>
    Public Sub mNewRecipe()

        ReDim SelectedIds(0)
        SelectedIds(0) = ""
        With FEditRecipe
            .FID.Text = ""
            .ShowDialog()
        End With

    End Sub

    Public Sub mEditRecipe()

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then

                Try
                    'Nahrarni receptu z html do editu
                    If Not CashRecipeHtml.Id = FGrid.Item(0, mGridRowIndex).Value Then
                        CashRecipeHtml = NacteniReceptu(FGrid.Item(0, mGridRowIndex).Value)
                        ConvertCashRecipe = False
                        CashRecipeHtml.Id = FGrid.Item(0, mGridRowIndex).Value
                    End If

                    With FEditRecipe
                        .FID.Text = CashRecipeHtml.Id
                        .ShowDialog()
                    End With

                    '----- Red only edit row -----
                    ReDim SelectedIds(0)
                    SelectedIds(0) = FGrid.Item(0, mGridRowIndex).Value
                    ReloadedRowGrid(mGridRowIndex)

                Catch ex As Exception
                    ' On any exception the edit dialog is closed and the message is shown;
                    ' SelectedIds is left as it was.
                    FEditRecipe.Close()
                    MsgBox(ex.Message, MsgBoxStyle.Critical, Lng("ERR00011"))
                End Try

            End If
        End If
    End Sub

    Public Sub mMassCorrection(Optional ByVal SelectedSetSelect As Boolean = True)

        eSetSelect(FGrid, False)
        If UBound(SelectedIds) > 0 Or SelectedIds(0) <> "" Then
            With FMassCorrection
                .ShowDialog(Me)
            End With
            ' Runs after the modal dialog closes and is given the current row index.
            ReloadedRowGrid(mGridRowIndex)
        Else
            ' With nothing selected, only a warning appears and no dialog opens.
            MsgBox(Lng("MAC00003") & "!" & vbNewLine & Lng("MAC00004") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Lng("MAC00001"))
        End If

    End Sub

    Public Sub mAddShoppingList(Optional ByVal SelectedSetSelect As Boolean = True)

        eSetSelect(FGrid, False)
        If UBound(SelectedIds) > 0 Or SelectedIds(0) <> "" Then
            ' Passes the whole SelectedIds array, so every selected row is added in one call.
            mAddRecipesToShoppingList(SelectedIds, True)
        End If

    End Sub

    Public Sub mAddCalendar()

        eSetSelect(FGrid, False)
        If UBound(SelectedIds) > 0 Or SelectedIds(0) <> "" Then
            With FAddCallendar
                ' The calendar dialog opens with a blank Text_ID.
                .Text_ID.Text = ""
                .ShowDialog()
            End With
        Else
            MsgBox(Lng("MAC00003") & "!" & vbNewLine & Lng("MAC00004") & ".", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, Lng("CAL00020"))
        End If

    End Sub

    Public Sub mDeleteRecipes()

        eSetSelect(FGrid, False)
        If UBound(SelectedIds) > 0 Or SelectedIds(0) <> "" Then
            ' Unlike mass correction, an empty selection does nothing and shows no message.
            FDeleteRecipe.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Shows the current recipe in the FView dialog: online recipes open their stored address, and
    ''' local ones are rendered into preview slot 2 and shown as document text.
    ''' </summary>
    Public Sub mFullView()

        If mIndexCellGrid(FGrid) Then
            If Not FGrid.Item(0, mGridRowIndex).Value = "" Then
                Dim sId As String = FGrid.Item(0, mGridRowIndex).Value.ToString


                With FView
                    ' The stored flag is compared as the string "1"; any other value, including an
                    ' empty result, takes the local preview path.
                    If SelectSQL("SELECT rIsOnlineRecipe FROM Recipe WHERE rID =" & SaveField(sId, "0")) = "1" Then
                        .FHtml.Navigate("http://" & SelectSQL("SELECT rWww FROM Recipe WHERE rID =" & SaveField(sId, "0")))
                    Else
                        RecipePreviewHtm(sId, 2)
                        .FHtml.DocumentText = PreviewHtml(2)
                    End If

                    .Text_ID.Text = sId
                    .ShowDialog()
                End With
            End If
        End If


    End Sub

    Private Sub FGrid_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FGrid.SelectionChanged
        ' Stop followed by Start restarts the countdown from zero, so rapid selection changes keep
        ' postponing the Tick.
        FTView.Stop()
        FTView.Start()
        FTView.Enabled = True
    End Sub

    Private Sub FTHledejSubCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTHledejSubCategory.SelectedIndexChanged
        ' SelectedIndex -1 (nothing chosen) is stored as 0, the same as the first entry.
        If FTHledejSubCategory.SelectedIndex > -1 Then
            App.OmezeniSubCategory = FTHledejSubCategory.SelectedIndex
        Else
            App.OmezeniSubCategory = 0
        End If

        NodeSelect(True, False)
    End Sub

    Private Sub FCZakSuroviny_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCZakSuroviny.CheckedChanged
        If FCZakSuroviny.CheckState = CheckState.Checked Then
            App.OmezeniNoIngredients = True
        Else
            App.OmezeniNoIngredients = False
            ' Unchecking clears App.ZakazaneSurovinySQL but keeps the word list in
            ' App.ZakazaneSuroviny for the next time the box is checked.
            App.ZakazaneSurovinySQL = ""
        End If

        NodeSelect(True, True)
    End Sub

    Private Sub FBZakSurNastaveni_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles FBZakSurNastaveni.LinkClicked
        ' Words as in the search box (SplitSearch); Storno or an empty answer keeps the list.
        Dim mText As String = InputBox(Lng("SER00004") & ":", FCZakSuroviny.Text, App.ZakazaneSuroviny)
        If mText = "" Then Exit Sub
        ' The new list is stored before NodeSelect, so the reload uses it.
        App.ZakazaneSuroviny = mText
        NodeSelect(True, True)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' The default sort column and direction are joined with a space, TextBox1 supplies the
        ' filter text, and FTInfo2 receives the load information.
        LoadMainGrid(App.DefaultRazeni & " " & App.DefaultRazeniSmer, TextBox1.Text, "", "", "", FGrid, FTInfo2)
    End Sub

End Class

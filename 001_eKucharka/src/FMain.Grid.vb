' Runs the main recipe grid on the form and the controls that filter or reload it. Grid events
' store the sort order, column widths and row heights into Main.App, and key and mouse handlers
' send the current row's rID (column 0) to recipe actions and a context menu. NodeSelect is the
' shared reload path. Tree selection, the three filter check boxes, the search button and Enter in
' the search box all call it, and it rebuilds constraints and refills FGrid through LoadMainGrid.
' Flags on Main (NoShowSelectInformation, NoAutoChange, NoAutoChangePreview, KucharkaNotReady)
' mute handlers while other code changes the grid. The remaining handlers build export files, menu
' text and a sitemap index, and move the split panel.
Imports FirebirdSql.Data.FirebirdClient
Imports System.Drawing
Imports System.Data.SqlClient
Imports System.Management
Imports System.Windows.Forms
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports System.Data.OleDb

Partial Public Class FMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Column 0 holds the recipe rID, read as text and used as the key in Recipe queries. Column 1
    ''' is the Boolean mark that the selection handlers toggle and count.
    ''' </summary>
    Friend WithEvents FGrid As System.Windows.Forms.DataGridView

#Region "Události"

    ''' <summary>
    ''' Rescans every row on each cell change to show how many rows are marked in column 1 next to
    ''' the displayed-row count.
    ''' </summary>
    Private Sub FGrid_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGrid.CellValueChanged

        ' Other code sets this while it changes many cells, so this full scan does not run once
        ' per cell.
        If Main.NoShowSelectInformation Then Exit Sub

        Dim mCount As Integer = 0
        Dim mAll As Integer
        Dim i As Integer
        ' When the loop ends, i equals RowCount, and that is the figure shown as displayed. For
        ' example, 12 rows with 3 marked show 12 and then the bracketed marked count of 3.
        For i = 0 To FGrid.RowCount - 1
            If FGrid.Item(1, i).Value = True Then
                mCount = mCount + 1
            End If
        Next

        ' With nothing marked, the bracketed count is left out. mConvertWord gets RowCount and
        ' three text keys, and its result is lowercased into the status line.
        If mCount = 0 Then
            FTInfo2.Text = Lng("MAI00143") & " " & i & " " & LCase(mConvertWord(FGrid.RowCount, "MAI00146", "MAI00145", "MAI00144")) ' "Zobrazeno"
            FTInfo2.Refresh()
            Exit Sub
        End If

        mAll = mCount
        FTInfo2.Text = Lng("MAI00143") & " " & i & " " & LCase(mConvertWord(FGrid.RowCount, "MAI00146", "MAI00145", "MAI00144")) & " (" & LCase(Lng("MAI00112")) & ": " & mAll & ")" ' "Zobrazeno"
        FTInfo2.Refresh()

    End Sub

    ''' <summary>
    ''' Saves the grid's sort into Main.App. Later LoadMainGrid calls in NodeSelect join
    ''' DefaultRazeni and DefaultRazeniSmer into one ordering string, such as "A.rName ASC".
    ''' </summary>
    Private Sub FGrid_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles FGrid.ColumnHeaderMouseClick

        If FGrid.SortOrder = Windows.Forms.SortOrder.Ascending Then
            Main.App.DefaultRazeniSmer = "ASC"
        Else
            Main.App.DefaultRazeniSmer = "DESC"
        End If

        ' A dot is put after the first character of the column name, so a column named "ArName"
        ' becomes "A.rName". This matches the A alias used by the search fields.
        If Not FGrid.SortedColumn.Name = "" Then
            Main.App.DefaultRazeni = Microsoft.VisualBasic.Left(FGrid.SortedColumn.Name, 1) & "." & Microsoft.VisualBasic.Right(FGrid.SortedColumn.Name, Len(FGrid.SortedColumn.Name) - 1)
        End If

    End Sub

    ''' <summary>
    ''' Copies each column width into Main.App.GridWidthCollums, but only while the style selector
    ''' is at index 2. Slot i takes column i's width, up to the array's upper bound.
    ''' </summary>
    Private Sub FGrid_ColumnWidthChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles FGrid.ColumnWidthChanged
        Dim i As Integer

        'nemůže se volat při spuštění !!!

        If Not FSGridStyle.SelectedIndex = 2 Then Exit Sub

        For i = 0 To UBound(Main.App.GridWidthCollums)
            Main.App.GridWidthCollums(i) = FGrid.Columns.Item(i).Width
        Next
    End Sub

    ''' <summary>
    ''' Keyboard dispatcher. Each matched branch ends with Exit Sub, so one key press runs at most
    ''' one action.
    ''' </summary>
    Private Sub FGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGrid.KeyDown

        Dim gRowColIndex(1) As Integer

        'insert, space
        If e.KeyCode = Keys.Space Or e.KeyCode = Keys.Insert Then
            ' mGridRowIndex is read right after mIndexCellGrid returns True, so that call supplies
            ' the current row index for this branch.
            If mIndexCellGrid(FGrid) Then
                'pokud kliknu dole pod prvky   vypadne mi to !!!
                If FGrid.Item(0, mGridRowIndex).Value <> "" Then
                    ' Flips the mark only on rows whose rID is not empty.
                    If FGrid.Item(1, mGridRowIndex).Value = (True) Then
                        FGrid.Item(1, mGridRowIndex).Value = False
                    Else
                        FGrid.Item(1, mGridRowIndex).Value = True
                    End If
                End If
                ' Insert also moves the selection down to column 1 of the next row, so holding
                ' Insert marks a run of rows. On the last row the selection stays put.
                If e.KeyCode = Keys.Insert Then
                    If mGridRowIndex < FGrid.RowCount - 1 Then
                        FGrid.Item(1, mGridRowIndex + 1).Selected() = True
                    End If
                End If
            End If
            Exit Sub
        End If

        'Enter
        If e.KeyCode = Keys.Return And Not e.Shift And Not e.Alt Then
            ' Enter opens the full view. Setting Handled stops the grid's own Enter handling,
            ' which would move to the next row.
            mFullView()
            e.Handled = True    'potom si musím pustit tu událost ručně
            Exit Sub
        End If

        'Nový recept
        If e.KeyCode = Keys.F2 And Not e.Shift And Not e.Alt Then
            mNewRecipe()
            Exit Sub
        End If

        'Hromadné opravy
        If e.KeyCode = Keys.F4 And e.Shift And Not e.Alt Then
            mMassCorrection(True)
            Exit Sub
        End If

        'Editace receptu
        If e.KeyCode = Keys.F4 And Not e.Shift And Not e.Alt Then
            mEditRecipe()
            Exit Sub
        End If

        'Smazání
        If e.KeyCode = Keys.Delete And Not e.Shift And Not e.Alt Then
            mDeleteRecipes()
            ' Handled keeps the grid from running its own Delete processing after mDeleteRecipes.
            e.Handled = True
            Exit Sub
        End If

        'CTRL+A
        If (e.KeyCode = Keys.A And e.Control = True And e.Alt = False And e.Shift = False) Then
            SelectAllGrid()
            Exit Sub
        End If

        'Ctrl+F
        If (e.KeyCode = Keys.F And (e.Control = True) And e.Shift = False And e.Alt = False) Then

            FQuickSearch.Focus()
            FQuickSearch.SelectAll()
            Exit Sub
        End If

        'Ctrl+P
        If e.KeyCode = Keys.P And e.Control And Not e.Alt AndAlso mIndexCellGrid(FGrid) Then
            If FGrid.Item(0, mGridRowIndex).Value <> "" Then
                PrintRecipe(CStr(FGrid.Item(0, mGridRowIndex).Value))
            End If
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' On a right click over a valid cell, three separate queries for the row's rID set up the
    ''' context menu before it opens. Single quotes in the rID are doubled so the value stays inside
    ''' the SQL literal.
    ''' </summary>
    Private Sub FGrid_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FGrid.MouseClick

        Dim mTmp As String

        If mIndexCellGrid(FGrid) Then
            If UCase(e.Button.ToString) = "RIGHT" And FGrid.Rows.Count > 0 Then
                mTmp = SelectSQL("SELECT rFavourite FROM Recipe WHERE rID='" & Replace(FGrid.Item(0, mGridRowIndex).Value & "", "'", "''") & "'")
                ' mCBool turns the query text into the flag that picks icon 3 with MAI00141, or
                ' icon 2 with MAI00132.
                If mCBool(mTmp) Then
                    FMGFavourite.Image = FMenuIcons.Images.Item(3)
                    FMGFavourite.Text = Lng("MAI00141")
                Else
                    FMGFavourite.Image = FMenuIcons.Images.Item(2)
                    FMGFavourite.Text = Lng("MAI00132")
                End If

                mTmp = SelectSQL("SELECT rRating FROM Recipe WHERE rID='" & Replace(FGrid.Item(0, mGridRowIndex).Value & "", "'", "''") & "'")
                ' All six rating items are cleared first so that exactly one ends up checked. Any
                ' value other than "1" to "5", including an empty result, checks FMGRating0.
                FMGRating0.CheckState = CheckState.Unchecked
                FMGRating1.CheckState = CheckState.Unchecked
                FMGRating2.CheckState = CheckState.Unchecked
                FMGRating3.CheckState = CheckState.Unchecked
                FMGRating4.CheckState = CheckState.Unchecked
                FMGRating5.CheckState = CheckState.Unchecked
                Select Case mTmp
                    Case "1"
                        FMGRating1.CheckState = CheckState.Checked
                    Case "2"
                        FMGRating2.CheckState = CheckState.Checked
                    Case "3"
                        FMGRating3.CheckState = CheckState.Checked
                    Case "4"
                        FMGRating4.CheckState = CheckState.Checked
                    Case "5"
                        FMGRating5.CheckState = CheckState.Checked
                    Case Else

                        FMGRating0.CheckState = CheckState.Checked
                End Select

                mTmp = SelectSQL("SELECT rIsErrorRecipe FROM Recipe WHERE rID='" & Replace(FGrid.Item(0, mGridRowIndex).Value & "", "'", "''") & "'")
                ' rIsErrorRecipe picks the error menu item's icon (1 or 0) and text the same way
                ' as the favourite item.
                If mCBool(mTmp) Then
                    FMGError.Image = FMenuIcons.Images.Item(1)
                    FMGError.Text = Lng("MAI00140")
                Else
                    FMGError.Image = FMenuIcons.Images.Item(0)
                    FMGError.Text = Lng("MAI00131")
                End If

                ' The menu opens at the click point, in grid-relative coordinates.
                Dim mPoint As Point
                mPoint.X = e.X
                mPoint.Y = e.Y
                FMenuGrid.Show(FGrid, mPoint)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Setting heights in here raises RowHeightChanged again, so NoAutoChange guards against
    ''' re-entry. Finally resets it even if an exception occurs, so the handler is not left
    ''' disabled.
    ''' </summary>
    Private Sub FGrid_RowHeightChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles FGrid.RowHeightChanged

        If Main.NoAutoChange Then Exit Sub

        Main.App.HeightRows = e.Row.Height
        Main.NoAutoChange = True
        Try
            ' Row 0 is set first because ChangeRowsHeight copies row 0's height to all rows. For
            ' example, dragging row 5 to 30 px makes row 0 and then every row 30, and
            ' MainGridHeight becomes 30.
            FGrid.Rows(0).Height = e.Row.Height
            ChangeRowsHeight()
        Finally
            Main.NoAutoChange = False
        End Try

    End Sub

#End Region

#Region "Metody"

    ''' <summary>
    ''' Returns at once on an empty grid, before Rows(0) is accessed.
    ''' </summary>
    Public Sub ChangeRowsHeight()
        Dim i As Integer

        If FGrid.Rows.Count = 0 Then Exit Sub
        Main.App.MainGridHeight = FGrid.Rows(0).Height
        For i = 0 To FGrid.Rows.Count - 1
            FGrid.Rows(i).Height = Main.App.MainGridHeight
        Next

    End Sub

    ''' <summary>
    ''' RecipePreviewHtm with slot 1 fills Main.PreviewHtml(1), which the browser then shows. An
    ''' empty grid blanks the browser, and a row with an empty rID leaves the old preview in place.
    ''' </summary>
    Public Sub ShowPreviewRecipe()

        If FGrid.Rows.Count > 0 Then
            If Not FGrid.Item(0, FGrid.CurrentRow.Index).Value = "" Then
                RecipePreviewHtm(FGrid.Item(0, FGrid.CurrentRow.Index).Value.ToString, 1)
                FHtml.DocumentText = Main.PreviewHtml(1)
            End If
        Else
            FHtml.Navigate("about:blank")
        End If

    End Sub

    ''' <summary>
    ''' RunNode chooses whether the tree node's tag decides the filter. SaveQuickSearch is passed
    ''' straight on to ChangeDefaultConstraints.
    ''' </summary>
    Public Sub NodeSelect(ByVal RunNode As Boolean, ByVal SaveQuickSearch As Boolean)

        FTabsMain.SelectedIndex = 0
        FFTools.Visible = False

        ' The tab switch and the hidden tools above take effect even when the app is not ready.
        If Main.KucharkaNotReady Then Exit Sub

        Dim mText As String
        ' The old status text is kept so it can be restored when the selected node causes no
        ' reload.
        mText = FTInfo2.Text
        FTInfo2.Text = ""
        Me.Refresh()
        FTInfo2.Text = Lng("GLO00019") & "..."
        FTInfo2.Refresh()

        ' Stays True during the whole reload and is cleared only after LoadMainGrid returns.
        Main.NoAutoChangePreview = True

        If RunNode Then
            If FStrom.SelectedNode Is Nothing Then
                ChangeDefaultConstraints("", False, SaveQuickSearch, FTHledejText)
                LoadMainGrid(Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer, Main.MyOmezeni, Main.App.QuickOmezeni2, Main.App.ZakazaneSurovinySQL, "", FGrid, FTInfo2)
            Else
                ' Tags starting with "A.r" are passed to ChangeDefaultConstraints as the
                ' constraint. "AllCategory" resets with an empty tag. "LastSearch" skips
                ' ChangeDefaultConstraints and loads with only QuickOmezeni1, not MyOmezeni,
                ' QuickOmezeni2 or ZakazaneSurovinySQL. Any other tag only restores the old
                ' status.
                If Microsoft.VisualBasic.Left(FStrom.SelectedNode.Tag, 3) = "A.r" Then
                    ChangeDefaultConstraints(FStrom.SelectedNode.Tag, False, SaveQuickSearch, FTHledejText)
                    LoadMainGrid(Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer, Main.MyOmezeni, Main.App.QuickOmezeni2, Main.App.ZakazaneSurovinySQL, "", FGrid, FTInfo2)
                Else
                    If FStrom.SelectedNode.Tag = "AllCategory" Then
                        ChangeDefaultConstraints("", False, SaveQuickSearch, FTHledejText)
                        LoadMainGrid(Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer, Main.MyOmezeni, Main.App.QuickOmezeni2, Main.App.ZakazaneSurovinySQL, "", FGrid, FTInfo2)
                    ElseIf FStrom.SelectedNode.Tag = "LastSearch" Then
                        LoadMainGrid(Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer, "", Main.App.QuickOmezeni1, "", "", FGrid, FTInfo2)
                    Else
                        FTInfo2.Text = mText
                    End If
                End If
            End If
        Else
            ChangeDefaultConstraints("", False, SaveQuickSearch, FTHledejText)
            LoadMainGrid(Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer, Main.MyOmezeni, Main.App.QuickOmezeni2, Main.App.ZakazaneSurovinySQL, "", FGrid, FTInfo2)
        End If

        Main.NoAutoChangePreview = False
        FTabsMain.SelectedIndex = 0
        ' Clears the selection on the first cell that the reload leaves selected.
        If FGrid.Rows.Count > 0 Then FGrid.Item(0, 0).Selected = False

    End Sub

    ''' <summary>
    ''' Each of the three filter boxes copies its state into its Main.App flag and reloads with
    ''' RunNode True. The selected tree node's filter therefore still applies, and the quick search
    ''' is not saved.
    ''' </summary>
    Private Sub FCVerifing_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FCVerifing.CheckedChanged

        If FCVerifing.CheckState = Windows.Forms.CheckState.Checked Then
            Main.App.OmezeniVerifing = True
        Else
            Main.App.OmezeniVerifing = False
        End If

        NodeSelect(True, False)
    End Sub

    Private Sub FCCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FCCheck.CheckedChanged

        If FCCheck.CheckState = Windows.Forms.CheckState.Checked Then
            Main.App.OmezeniCheck = True
        Else
            Main.App.OmezeniCheck = False
        End If

        NodeSelect(True, False)
    End Sub

    Private Sub FCIsBio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FCIsBio.CheckedChanged

        If FCIsBio.CheckState = Windows.Forms.CheckState.Checked Then
            Main.App.OmezeniIsBio = True
        Else
            Main.App.OmezeniIsBio = False
        End If

        NodeSelect(True, False)
    End Sub

    Private Sub FStrom_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles FStrom.AfterSelect
        If Main.KucharkaNotReady Then Exit Sub
        NodeSelect(True, False)
    End Sub

    Private Sub Button2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(FGrid.CurrentRow.Index)
    End Sub

    ''' <summary>
    ''' Enter reloads with RunNode False, which ignores the tree node, resets the constraints with
    ''' an empty tag and saves the quick search.
    ''' </summary>
    Private Sub FTHledejText_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FTHledejText.KeyUp

        If e.KeyCode = Keys.Enter Then
            NodeSelect(False, True)
        End If

    End Sub

    ''' <summary>
    ''' Typing only rebuilds Main.App.QuickOmezeni2 and whitens the box; the grid reloads later
    ''' through NodeSelect. Each of the six fields gets its own bracketed SplitSearch clause, and
    ''' the clauses are joined with OR. The text passes through ReplacedString with an apostrophe
    ''' and an empty string before SplitSearch.
    ''' </summary>
    Private Sub FTHledejText_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTHledejText.TextChanged

        Dim x As Integer
        Dim mTmp As String
        Dim mFields(5) As String

        ActivateSearch(False, FTHledejText)

        If Not FTHledejText.Text = "" Then
            mFields(0) = "A.rWww"
            mFields(1) = "A.rSearchText"
            mFields(2) = "A.rNote"
            mFields(3) = "A.rAuthor"
            mFields(4) = "A.rName"
            mFields(5) = "A.rProcedure"

            mTmp = ""
            Main.App.QuickOmezeni2 = ""
            For x = 0 To UBound(mFields)
                Main.App.QuickOmezeni2 = Main.App.QuickOmezeni2 & "(" & SplitSearch(ReplacedString(FTHledejText.Text, "'", ""), mFields(x), False) & ") OR "
            Next

            ' RightDel gets the trailing " OR " left by the loop's last pass.
            Main.App.QuickOmezeni2 = RightDel(Main.App.QuickOmezeni2, " OR ")

        Else
            Main.App.QuickOmezeni2 = ""
        End If

    End Sub

    Private Sub FBHledej_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBHledej.Click

        NodeSelect(True, True)

    End Sub

    ''' <summary>
    ''' The box turns light green (227,255,227) only when it has text and mActivate is True. In
    ''' every other case it is white.
    ''' </summary>
    Public Sub ActivateSearch(ByVal mActivate As Boolean, ByVal mTextBox As System.Windows.Forms.TextBox)
        If Not mTextBox.Text = "" Then
            If mActivate = True Then
                mTextBox.BackColor = Color.FromArgb(227, 255, 227)
            Else
                mTextBox.BackColor = Color.White
            End If
        Else
            mTextBox.BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Opens the typed address in the embedded browser, and does nothing when the box is empty.
    ''' </summary>
    Private Sub FWWWRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FWWWRun.Click
        If Not FWWWText.Text = "" Then
            FHtmW.Navigate(FWWWText.Text)
        End If
    End Sub

    ''' <summary>
    ''' Fills the address box and opens the same fixed site address.
    ''' </summary>
    Private Sub FWWWEkucharka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FWWWEkucharka.Click
        FWWWText.Text = "http://www.cookbook-site.example"
        FHtmW.Navigate("http://www.cookbook-site.example")
    End Sub

    ''' <summary>
    ''' Writes three text exports. The third string starts with a condition before its ORDER BY, so
    ''' nkExportContent takes filter and order text as one argument.
    ''' </summary>
    Private Sub Button2_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        nkExportContent("NKucharka-obsahAllName.txt", "Order by rName", True, True)
        nkExportContent("NKucharka-obsahAllRating.txt", "Order by rRating DESC, rName ASC", True, False)
        nkExportContent("NKucharka-recipe.txt", "rAdminSending = 1 Order BY rName", False, False)

    End Sub

    ''' <summary>
    ''' Builds two text blocks from the Category table and shows each in a message box. The first is
    ''' a nested span/ul menu with PHP echo statements for categories with rParent_ID 0 and their
    ''' children. The second is an elseif chain that maps each rID to its lowercased Lng text.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        'vytvoření categorií
        Dim mDataRead1 As OleDb.OleDbDataReader
        Dim mDataRead2 As OleDb.OleDbDataReader
        Dim mConnect As New OleDb.OleDbConnection(Main.ConnString)
        Dim mConnect2 As New OleDb.OleDbConnection(Main.ConnString)
        Dim mOleDbDataAdapter As New OleDb.OleDbDataAdapter
        Dim mText As String
        Dim mSpanMenu As String
        Dim mBodyMenu As Boolean

        mConnect.Open()
        ' Two connections are opened because the child reader on mConnect2 runs while the parent
        ' reader on mConnect is still open.
        mConnect2.Open()

        'punto nejvyssi               
        mOleDbDataAdapter.SelectCommand = New OleDb.OleDbCommand("SELECT A.rCategory, A.rID FROM Category A WHERE A.rParent_ID=0 ORDER BY A.rPositions;", mConnect)
        mDataRead1 = mOleDbDataAdapter.SelectCommand.ExecuteReader


        mSpanMenu = ""
        mBodyMenu = False

        While mDataRead1.Read 'hlavni
            mSpanMenu = mSpanMenu & "<span>" & vbLf

            ' A top category with no children becomes one link. One with children gets a heading
            ' link and a div that PHP shows or hides by comparing $nk_category. mBodyMenu
            ' remembers whether that div must be closed after the children.
            If SelectSQL("SELECT count(rID) FROM Category WHERE rParent_ID=" & mDataRead1(1).ToString) = "0" Then

                mSpanMenu = mSpanMenu & "<ul class=""linklist characterwrap""><li>" & vbLf
                mSpanMenu = mSpanMenu & "<br>" & vbLf
                mSpanMenu = mSpanMenu & "<?php echo(""<a href=\""recipe.php?category=" & mDataRead1(1).ToString & "&sort="" . $nk_sort . ""\"">" & Lng(mDataRead1(0).ToString) & "</a>""); ?></li>" & vbLf
                mSpanMenu = mSpanMenu & "</ul>" & vbLf
                mBodyMenu = False

            Else

                mSpanMenu = mSpanMenu & "<?php echo(""<a class=\""menul\"" href=\""recipe.php?menu=" & mDataRead1(1).ToString & "&sort="" . $nk_sort . ""\""><h4>" & Lng(mDataRead1(0).ToString) & "</h4></a>""); ?>" & vbLf
                mSpanMenu = mSpanMenu & "<?php" & vbLf
                mSpanMenu = mSpanMenu & "if ($nk_category==" & mDataRead1(1).ToString & " ){echo(""<div class=\""blockshow\"">"");}" & vbLf
                mSpanMenu = mSpanMenu & "else{echo(""<div class=\""blockhide\"">"");}" & vbLf
                mSpanMenu = mSpanMenu & "?>" & vbLf
                mBodyMenu = True

            End If

            'vedlejsi
            mOleDbDataAdapter.SelectCommand = New OleDb.OleDbCommand("SELECT A.rCategory, A.rID FROM Category A WHERE A.rParent_ID=? ORDER BY A.rPositions;", mConnect2)
            ' The child query binds the parent rID to the positional ? placeholder.
            mOleDbDataAdapter.SelectCommand.Parameters.AddWithValue("rParent_ID", mDataRead1(1))
            mDataRead2 = mOleDbDataAdapter.SelectCommand.ExecuteReader

            While mDataRead2.Read

                mSpanMenu = mSpanMenu & "<ul class=""linklist characterwrap"">" & vbLf
                mSpanMenu = mSpanMenu & "<?php echo(""<li><a href=\""recipe.php?category=" & mDataRead2(1).ToString & "&sort="" . $nk_sort . ""\"">" & Lng(mDataRead2(0).ToString) & "</a></li>""); ?>" & vbLf
                mSpanMenu = mSpanMenu & "</ul>" & vbLf

            End While
            mDataRead2.Close()

            If mBodyMenu Then
                mSpanMenu = mSpanMenu & "</div>" & vbLf
            End If

            mSpanMenu = mSpanMenu & "</span>" & vbNewLine

        End While

        mDataRead1.Close()
        MsgBox(mSpanMenu)

        'Kodovací tabulka
        mOleDbDataAdapter.SelectCommand = New OleDb.OleDbCommand("SELECT A.rCategory, A.rID FROM Category A ORDER BY A.rID;", mConnect)
        mDataRead1 = mOleDbDataAdapter.SelectCommand.ExecuteReader

        mText = ""
        While mDataRead1.Read
            mText = mText & "elseif ($mCislo==""" & mDataRead1(1).ToString & """){return """ & LCase(Lng(mDataRead1(0).ToString)) & """;}" & vbLf
        End While
        MsgBox(mText)
        mDataRead1.Close()
        mConnect2.Close()
        mConnect.Close()


        mDataRead2 = Nothing
        mDataRead1 = Nothing

    End Sub

    ''' <summary>
    ''' Writes a sitemap index that lists every file now in Temp\Tmp2, each with today's date as
    ''' lastmod. The index is written into that same folder, so a sitemap.xml from an earlier run
    ''' shows up as an entry next time.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click


        Dim lofNKucharka As System.IO.DirectoryInfo
        Dim Soubory() As System.IO.FileInfo
        Dim xSouborCelkem As String
        Dim i As Long

        lofNKucharka = New DirectoryInfo(Main.App.Path & "\Temp\Tmp2")

        xSouborCelkem = "<?xml version=""1.0"" encoding=""UTF-8""?>"
        xSouborCelkem = xSouborCelkem & vbCrLf & "<sitemapindex xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">"

        Soubory = lofNKucharka.GetFiles
        For i = 0 To Soubory.Length - 1
            xSouborCelkem = xSouborCelkem & vbCrLf & "<sitemap>"
            xSouborCelkem = xSouborCelkem & vbCrLf & "<loc>http://www.cookbook-site.example/" & Soubory(i).Name.ToString & "</loc>"
            ' Month and day go through DoplnZnak with "0" and 2 to form the date after the year.
            xSouborCelkem = xSouborCelkem & vbCrLf & "<lastmod>" & Year(Now) & "-" & DoplnZnak(Month(Now), "0", 2) & "-" & DoplnZnak(DateAndTime.Day(Now), "0", 2) & "</lastmod>"
            xSouborCelkem = xSouborCelkem & vbCrLf & "</sitemap>"
        Next

        xSouborCelkem = xSouborCelkem & vbCrLf & "</sitemapindex>"

        ' Overwrites any existing file (append False) and writes it as UTF-8.
        My.Computer.FileSystem.WriteAllText(Main.App.Path & "\Temp\Tmp2\sitemap.xml", xSouborCelkem, False, System.Text.Encoding.UTF8)

    End Sub

    Private Sub FMNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' Opens the recipe dialog modally with FID cleared.
        With FEditRecipe
            .FID.Text = ""
            .ShowDialog()
        End With

    End Sub

    Private Sub FMEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mEditRecipe()
    End Sub

    Private Sub FMGOznacVse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGOznacVse.Click
        SelectAllGrid()
    End Sub

    ''' <summary>
    ''' Sets every row's mark to False. Each assignment raises CellValueChanged, so the marked count
    ''' is rescanned once per row unless NoShowSelectInformation is set.
    ''' </summary>
    Private Sub FMGOdznacVse_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGOdznacVse.Click
        Dim i As Integer

        If FGrid.Rows.Count = 0 Then Exit Sub

        For i = 0 To FGrid.RowCount - 1
            FGrid.Item(1, i).Value = False
        Next
    End Sub

    Private Sub FMGInverze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FMGInverze.Click
        Dim i As Integer

        If FGrid.Rows.Count = 0 Then Exit Sub

        For i = 0 To FGrid.RowCount - 1
            ' Not flips each row's mark, so marked and unmarked rows swap.
            FGrid.Item(1, i).Value = Not FGrid.Item(1, i).Value
        Next
    End Sub

    ''' <summary>
    ''' If the lower panel is at its minimum size, the splitter moves to half the height; otherwise
    ''' it moves to 0. Height / 2 is a Double that is rounded when assigned, so a height of 501
    ''' gives 250.5, which rounds to 250.
    ''' </summary>
    Private Sub FBUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If FSplitH.Panel2.Height = FSplitH.Panel2MinSize Then
            FSplitH.SplitterDistance = FSplitH.Height / 2
        Else
            FSplitH.SplitterDistance = 0
        End If

    End Sub

    Private Sub FBDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' From 0 the splitter moves to half the height; from any other position it is set to the
        ' full container height.
        If FSplitH.SplitterDistance = 0 Then
            FSplitH.SplitterDistance = FSplitH.Height / 2
        Else
            FSplitH.SplitterDistance = FSplitH.Height
        End If
    End Sub

#End Region

End Class

''' <summary>
''' Keeps named shopping lists in the ShoppingList table and their rows in ShoppingListRows, and
''' shows the chosen list in an editable grid. Picking a name in Text_name calls LoadShoppingList,
''' which rebuilds the grid from the database. The grid uses column 0 for the ingredient ID, 1 for
''' the recipe ID, 2 for a check mark, 3 for quantity, 4 for unit, 5 for caption and 9 for the row's
''' database rID. Cell changes set mIsEdited, and SaveChangesRow writes one grid row only while that
''' flag is set, then clears it, so every save must be preceded by setting the flag. Printing and
''' the calendar export read rows from the database rather than from the grid.
''' </summary>
Public Class FShoppingList
    ''' <summary>
    ''' Dirty flag shared by the grid handlers: CellValueChanged and the move routines set it, and
    ''' SaveChangesRow clears it after writing. While it is False, SaveChangesRow sends no SQL.
    ''' </summary>
    Public mIsEdited As Boolean
    Private Sub FShoppingList_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The menu captions are translated only while the form still has its placeholder title,
        ' which LokalForm presumably replaces. Later loads therefore skip this block.
        If Me.Text = "_Nakupni listek" Then
            LokalForm(Me)
            Me.menu_new.Text = Lng(Me.menu_new.Tag)
            Me.menu_copy.Text = Lng(Me.menu_copy.Tag)
            Me.menu_delete.Text = Lng(Me.menu_delete.Tag)
            Me.menu_rename.Text = Lng(Me.menu_rename.Tag)
        End If
        LoadNamesShoppingLists()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Refills the name combo from the database, sorted by name, and selects the first name. If no
    ''' named list exists, it creates a default list and calls itself again so the new name shows
    ''' up.
    ''' </summary>
    Public Sub LoadNamesShoppingLists()
        Dim mCount As Integer = 0
        Dim mFieldS() As String = Firebird.SelectSQLArray("SELECT rName FROM ShoppingList ORDER BY rName")

        ' Empty strings in the returned array are skipped and not counted. mCount therefore counts
        ' only real names.
        Me.Text_name.Items.Clear()
        For i = 0 To UBound(mFieldS)
            If mFieldS(i) <> "" Then
                Me.Text_name.Items.Add(mFieldS(i))
                mCount = mCount + 1
            End If
        Next
        ' Element 0 is read even when nothing was added, so this relies on SelectSQLArray
        ' returning at least one element.
        If mFieldS(0) <> "" Then
            Me.Text_name.Text = mFieldS(0)
        End If

        ' A default list with rID 0 is inserted, using the localized caption cut to 255
        ' characters. The recursive call then finds a count of 1 and stops.
        If mCount = 0 Then
            Call ExecuteSQL("INSERT INTO ShoppingList (rID, rName) VALUES (0, " & SaveField(Microsoft.VisualBasic.Left(Lng("SHL00001"), 255), 0) & ")", "")
            Call LoadNamesShoppingLists()
        End If
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim mLoc As New Point
        mLoc.X = 0
        mLoc.Y = 0
        ' Opens the list menu (new, copy, rename, delete) at the button's top-left corner.
        Me.FContextmenu.Show(Me.Button2, mLoc)
    End Sub
    ''' <summary>
    ''' Creates a new empty list under a name the user types in. If that name already exists, the
    ''' user can choose to replace the old list, which deletes its rows and the list record before
    ''' the new record is inserted.
    ''' </summary>
    Private Sub menu_new_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_new.Click
        Dim mName As String = "", mNexID As String = ""
        Dim mID As Integer

        mName = InputBox(Lng("SHL00014") & ":", Lng("SHL00013"))
        mName = Microsoft.VisualBasic.Left(mName, 255)
        ' The name is cut to 255 characters first. An empty or blank name, which is also what
        ' InputBox returns on cancel, stops here.
        If Trim(mName) = "" Then Exit Sub

        If Firebird.SelectSQL("SELECT COUNT(*) FROM ShoppingList WHERE rName = " & SaveField(mName, 0)) <> "0" Then
            If MsgBox(Lng("SHL00017") & "!" & vbNewLine & vbNewLine & Lng("SHL00018") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("SHL00001")) <> MsgBoxResult.Yes Then Exit Sub
            ' Child rows are deleted before the parent record so that no ShoppingListRows keep an
            ' rParent_ID pointing at a removed list.
            Call ExecuteSQL("DELETE FROM ShoppingListRows A WHERE A.rParent_ID in (SELECT B.rID FROM ShoppingList B WHERE B.rName = " & SaveField(mName, 0) & ")", "")
            Call ExecuteSQL("DELETE FROM ShoppingList WHERE rName = " & SaveField(mName, 0), "")
            Me.Text_name.Items.Remove(mName)
        End If

        ' The next ID is the highest rID plus one. If the table is empty, Max returns an empty
        ' string, which is treated as 0 and gives ID 1; if the highest rID is 4, the new list gets
        ' 5.
        mNexID = Firebird.SelectSQL("SELECT Max(rID) FROM ShoppingList")
        If mNexID = "" Then mNexID = 0
        mID = CInt(mNexID) + 1

        Call ExecuteSQL("INSERT INTO ShoppingList (rID, rName) VALUES (" & mID & ", " & SaveField(mName, 0) & ")", "")
        Me.Text_name.Items.Add(mName)
        Me.Text_name.Text = mName
    End Sub
    ''' <summary>
    ''' Renames the selected list in place. The change is refused with an error when any list,
    ''' including the selected one itself, already has the new name.
    ''' </summary>
    Private Sub menu_rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_rename.Click
        Dim mName As String = ""

        ' With nothing selected there is no old name for the UPDATE's WHERE clause, so nothing
        ' happens.
        If Me.Text_name.Text = "" Then Exit Sub
        mName = InputBox(Lng("SHL00023") & ":", Lng("SHL00023"), Me.Text_name.Text)
        mName = Microsoft.VisualBasic.Left(mName, 255)
        If Trim(mName) = "" Then Exit Sub

        If Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(mName, 0)) = "" Then
            Call ExecuteSQL("UPDATE ShoppingList SET rName = " & SaveField(mName, 0) & " WHERE rName = " & SaveField(Me.Text_name.Text, 0), "")
            ' Only the combo entry at the selected position is replaced, so the list order is not
            ' re-sorted until the names are reloaded.
            Me.Text_name.Items(Me.Text_name.SelectedIndex) = mName
        Else
            MsgBox(Lng("SHL00047") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected list after the user confirms. The rows go first, then the list record.
    ''' </summary>
    Private Sub menu_delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_delete.Click
        If Me.Text_name.Text = "" Then Exit Sub
        If MsgBox(Lng("SHL00024") & " '" & Me.Text_name.Text & "'?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) <> MsgBoxResult.Yes Then Exit Sub
        Call ExecuteSQL("DELETE FROM ShoppingListRows A WHERE A.rParent_ID in (SELECT B.rID FROM ShoppingList B WHERE B.rName = " & SaveField(Me.Text_name.Text, 0) & ")", "")
        Call ExecuteSQL("DELETE FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0), "")
        ' The reload selects the first remaining name. If the last list was just deleted, it
        ' creates the default list again.
        LoadNamesShoppingLists()
    End Sub
    ''' <summary>
    ''' Each change of the selected name reloads the grid from the database. Rows in the grid that
    ''' were never saved are lost.
    ''' </summary>
    Private Sub Text_name_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_name.SelectedIndexChanged
        LoadShoppingList(Me.Text_name.Text)
    End Sub
    ''' <summary>
    ''' Rebuilds the grid from the rows of the named list, in rOrder order. SelectSQLArrayExpanded
    ''' returns a two-dimensional array indexed as (column, row), so grid row i is read from
    ''' mItems(c, i).
    ''' </summary>
    Public Sub LoadShoppingList(ByVal mName As String)
        Dim mID As String
        Dim mItems As String(,)
        With Me.FGridIngredients
            ' An empty name leaves the grid untouched, without even clearing it.
            If mName = "" Then GoTo EndS
            .Rows.Clear()
            mID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(mName, 0))
            ' mID is placed directly into the query, so the list name must resolve to an existing
            ' rID.
            mItems = Firebird.SelectSQLArrayExpanded("SELECT A.rIngredient_ID, A.rRecipe_ID, A.rID, A.rQuantity, A.rUnit, A.rCaption FROM ShoppingListRows A WHERE A.rParent_ID = " & mID & " ORDER BY A.rOrder ASC")
            For i = 0 To UBound(mItems, 2)
                .Rows.Add()
                .Item(0, i).Value = mItems(0, i)
                .Item(1, i).Value = mItems(1, i)
                .Item(2, i).Value = False  'oznaceni
                ' A stored zero quantity, whether it comes back as "0" or in comma-decimal form as
                ' "0,00", is shown as an empty cell. Any other value goes through
                ' RemoveNullDecimal.
                If mItems(3, i) <> "0,00" And mItems(3, i) <> "0" Then
                    .Item(3, i).Value = RemoveNullDecimal(mItems(3, i))
                Else
                    .Item(3, i).Value = ""
                End If
                .Item(4, i).Value = mItems(4, i)

                .Item(5, i).Value = mItems(5, i)
                ' The database rID goes to column 9, which SaveChangesRow and DeleteOneRow later
                ' use to tell saved rows from new ones.
                .Item(9, i).Value = mItems(2, i)
            Next
        End With
EndS:
    End Sub
    ''' <summary>
    ''' Adds a blank row with no rID in column 9, so its first save inserts it. Focus is placed on
    ''' the new row's quantity cell.
    ''' </summary>
    Private Sub ToolBar_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_New.Click
        Me.FGridIngredients.Rows.Add()
        Me.FGridIngredients.CurrentCell = Me.FGridIngredients.Item(3, Me.FGridIngredients.RowCount - 1)
    End Sub
    Private Sub ToolBar_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Edit.Click
        GridEditItem()
    End Sub
    Private Sub ToolBar_Convert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Convert.Click
        ' The unit converter gets the current row's quantity and unit, as FView's
        ' ButtonTool_Convert gives it the selected text.
        If mIndexCellGrid(Me.FGridIngredients) = False Then Exit Sub
        With FConvertUnit
            ' The unit selection is cleared before the text is set. FTUnit_initialize keeps the
            ' starting unit, and FTUnit starts out with the same text.
            .FTUnit.SelectedIndex = -1
            .FTUnit_initialize.Text = IsUnitConvert(Me.FGridIngredients.Item(4, mGridRowIndex).Value & "")
            .FTUnit.Text = .FTUnit_initialize.Text
            .FTQuantity.Text = Me.FGridIngredients.Item(3, mGridRowIndex).Value & ""
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Edits the current row's quantity, unit and caption in the FEditIngredient dialog. Text_ID
    ''' carries the grid row index into the dialog, and the new values are copied back only when
    ''' Text_ID is still non-empty after the dialog closes.
    ''' </summary>
    Public Sub GridEditItem()
        If mIndexCellGrid(Me.FGridIngredients) = False Then Exit Sub

        With FEditIngredient
            ' mGridRowIndex is read as the current row only after mIndexCellGrid has returned
            ' True.
            .Text_Quantity.Text = Me.FGridIngredients.Item(3, mGridRowIndex).Value
            .Text_Unit.Text = Me.FGridIngredients.Item(4, mGridRowIndex).Value
            .Text_Caption.Text = Me.FGridIngredients.Item(5, mGridRowIndex).Value
            .Text_ID.Text = mGridRowIndex
            .Text = Lng("SHL00033")
            .ShowDialog()
            ' Writing the values back raises CellValueChanged and sets mIsEdited. The database
            ' write happens at the next validation or move, not here.
            If .Text_ID.Text <> "" Then
                Me.FGridIngredients.Item(3, mGridRowIndex).Value = .Text_Quantity.Text
                Me.FGridIngredients.Item(4, mGridRowIndex).Value = .Text_Unit.Text
                Me.FGridIngredients.Item(5, mGridRowIndex).Value = .Text_Caption.Text
            End If
        End With
    End Sub
    ''' <summary>
    ''' Ticks the check column (2) on visible rows only, so rows hidden by a filter keep their
    ''' state.
    ''' </summary>
    Private Sub ToolBar_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_SelectAll.Click
        With Me.FGridIngredients
            For i = 0 To Me.FGridIngredients.RowCount - 1
                If .Rows(i).Visible = True Then
                    .Item(2, i).Value = True
                End If
            Next
        End With
    End Sub
    ''' <summary>
    ''' Clears the check column (2) on visible rows only, leaving hidden rows unchanged.
    ''' </summary>
    Private Sub ToolBar_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_UnSelect.Click
        With Me.FGridIngredients
            For i = 0 To Me.FGridIngredients.RowCount - 1
                If .Rows(i).Visible = True Then
                    .Item(2, i).Value = False
                End If
            Next
        End With
    End Sub
    Private Sub ToolBar_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Delete.Click
        DeleteOneRow()
    End Sub
    Private Sub FGridIngredients_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellValidated, FGridIngredients.CellEndEdit
        ' This runs for every validated cell, and again when an edit ends, because Mono validates
        ' a cell before it commits the edited value. SaveChangesRow writes only if a value changed
        ' since the last save, so moving through cells without editing sends no SQL.
        SaveChangesRow(e.RowIndex)
    End Sub
    ''' <summary>
    ''' Accepts a quantity only if the edited text is numeric or empty. Otherwise it shows an error
    ''' and sets e.Cancel, which keeps focus in the cell until the text is fixed.
    ''' </summary>
    Private Sub FGridIngredients_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles FGridIngredients.CellValidating
        'Kontrola cisel
        If (e.ColumnIndex = 3) And (e.RowIndex > -1) Then 'Pokud pracuji s ve sloupci 'mnozstvi'
            ' The check applies only while an editing control exists, that is, when the cell is
            ' actually being typed into. RowIndex -1 is the header and is skipped.
            If Me.FGridIngredients.EditingControl IsNot Nothing Then
                If Not (IsNumeric(Me.FGridIngredients.EditingControl.Text) Or Me.FGridIngredients.EditingControl.Text = "") Then
                    MsgBox(Lng("ERR00010") & " '" & Me.FGridIngredients.Columns(3).HeaderText & "'!" & vbNewLine & Lng("ERR00014") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Programmatic value changes, such as those made by LoadShoppingList, the move swaps and
    ''' GridEditItem, also pass through here and set the flag.
    ''' </summary>
    Private Sub FGridIngredients_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellValueChanged
        mIsEdited = True
    End Sub
    ''' <summary>
    ''' Empties the selected list by deleting all of its rows in the database and in the grid. The
    ''' list name itself is kept.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Dim mName As String
        If MsgBox(Lng("SHL00044") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) <> MsgBoxResult.Yes Then Exit Sub

        mName = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0))
        Call ExecuteSQL("DELETE FROM ShoppingListRows WHERE rParent_ID = " & mName, "")
        Me.FGridIngredients.Rows.Clear()
    End Sub
    Private Sub ToolBar_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Up.Click
        MoveUpGrid(True)
    End Sub
    Private Sub ToolBar_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Down.Click
        MoveDownGrid(True)
    End Sub
    ''' <summary>
    ''' Swaps the current row with the row above it, cell by cell across every column, including the
    ''' rID in column 9. Both rows are then saved, so their rOrder values follow the new positions.
    ''' </summary>
    Public Sub MoveUpGrid(Optional ByVal mMove As Boolean = True)
        Dim mBuffIt As String

        If mIndexCellGrid(Me.FGridIngredients) = True Then
            ' The first row cannot move up.
            If mGridRowIndex <= 0 Then Exit Sub
            With Me.FGridIngredients
                For i = 0 To .ColumnCount - 1
                    mBuffIt = .Item(i, mGridRowIndex - 1).Value
                    .Item(i, mGridRowIndex - 1).Value = .Item(i, mGridRowIndex).Value
                    .Item(i, mGridRowIndex).Value = mBuffIt
                Next
                ' Callers pass mMove = False from the Alt+Up key handler, which leaves the current
                ' cell where the grid puts it.
                If mMove = True Then .CurrentCell = .Item(3, mGridRowIndex - 1)

                ' SaveChangesRow clears mIsEdited after each write, so the flag is set again
                ' before each of the two saves. For example, moving index 2 up writes rOrder 2 for
                ' index 1 and rOrder 3 for index 2.
                mIsEdited = True
                SaveChangesRow(mGridRowIndex - 1)
                mIsEdited = True
                Call SaveChangesRow(mGridRowIndex)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Mirror of MoveUpGrid: swaps the current row with the row below and saves both rows, so their
    ''' rOrder values are rewritten.
    ''' </summary>
    Public Sub MoveDownGrid(Optional ByVal mMove As Boolean = True)
        Dim mBuffIt As String

        If mIndexCellGrid(Me.FGridIngredients) = True Then
            ' The last row cannot move down.
            If mGridRowIndex >= Me.FGridIngredients.RowCount - 1 Then Exit Sub
            With Me.FGridIngredients
                For i = 0 To .ColumnCount - 1
                    mBuffIt = .Item(i, mGridRowIndex + 1).Value
                    .Item(i, mGridRowIndex + 1).Value = .Item(i, mGridRowIndex).Value
                    .Item(i, mGridRowIndex).Value = mBuffIt
                Next
                If mMove = True Then .CurrentCell = .Item(3, mGridRowIndex + 1)

                mIsEdited = True
                SaveChangesRow(mGridRowIndex + 1)
                mIsEdited = True
                Call SaveChangesRow(mGridRowIndex)
            End With
        End If
    End Sub
    ''' <summary>
    ''' Writes one grid row to ShoppingListRows, but only while mIsEdited is set. rOrder is stored
    ''' as the one-based grid position, so row index 0 is saved as rOrder 1.
    ''' </summary>
    Public Sub SaveChangesRow(ByVal mRowIndex As Integer)
        Dim mParent_ID As String, mRowID As Integer
        If mIsEdited = True Then
            With Me.FGridIngredients
                ' A filled column 9 means the row already exists and is updated by its rID. An
                ' empty column 9 means the row is new and is inserted. SaveField's second argument
                ' is 1 for quantity and ID values and 0 for the others.
                If CStr(.Item(9, mRowIndex).Value) <> "" Then
                    Call ExecuteSQL("UPDATE ShoppingListRows SET rOrder = " & mRowIndex + 1 & ", " & _
                                    "rQuantity = " & SaveField(.Item(3, mRowIndex).Value, 1) & ", " & _
                                    "rUnit = " & SaveField(.Item(4, mRowIndex).Value, 0) & ", " & _
                                    "rCaption = " & SaveField(.Item(5, mRowIndex).Value, 0) & ", " & _
                                    "rRecipe_ID = " & SaveField(.Item(1, mRowIndex).Value, 0) & ", " & _
                                    "rIngredient_ID = " & SaveField(.Item(0, mRowIndex).Value, 0) & _
                                    " WHERE rID = " & SaveField(.Item(9, mRowIndex).Value, 1), "")
                Else
                    ' The parent ID is looked up from the name shown in the combo, so the row is
                    ' stored under whichever list is currently selected.
                    mParent_ID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0))
                    mRowID = mFreeID("ShoppingListRows", "rID")
                    ' The new rID is put into column 9 before the INSERT, so later saves of this
                    ' row take the UPDATE branch instead of inserting a duplicate.
                    .Item(9, mRowIndex).Value = mRowID
                    Call ExecuteSQL("INSERT INTO ShoppingListRows (rOrder, rQuantity, rUnit, rCaption, rRecipe_ID, rIngredient_ID, rID, rParent_ID) VALUES (" & _
                                     mRowIndex + 1 & ", " & SaveField(.Item(3, mRowIndex).Value, 1) & ", " & SaveField(.Item(4, mRowIndex).Value, 0) & ", " & _
                                     SaveField(.Item(5, mRowIndex).Value, 0) & ", " & SaveField(.Item(1, mRowIndex).Value, 0) & ", " & SaveField(.Item(0, mRowIndex).Value, 0) & ", " & _
                                     SaveField(.Item(9, mRowIndex).Value, 1) & ", " & SaveField(mParent_ID, 1) & ")", "")
                End If
            End With
            ' The flag is cleared only after a write attempt, so the next save needs a fresh
            ' change or an explicit flag set.
            mIsEdited = False
        End If
    End Sub
    ''' <summary>
    ''' Keyboard shortcuts: Alt+Down and Alt+Up move the current row, Delete with no modifiers
    ''' deletes it, and Alt+Insert adds a blank row. Any other Shift or Ctrl combination is ignored.
    ''' </summary>
    Private Sub FGridIngredients_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGridIngredients.KeyDown
        If e.KeyCode = Keys.Down And e.Alt = True And e.Shift = False And e.Control = False Then
            MoveDownGrid(False)
        ElseIf e.KeyCode = Keys.Up And e.Alt = True And e.Shift = False And e.Control = False Then
            MoveUpGrid(False)
        ElseIf e.KeyCode = Keys.Delete And e.Alt = False And e.Shift = False And e.Control = False Then
            DeleteOneRow()
        ElseIf e.KeyCode = Keys.Insert And e.Alt = True And e.Shift = False And e.Control = False Then
            Me.FGridIngredients.Rows.Add()
            Me.FGridIngredients.CurrentCell = Me.FGridIngredients.Item(3, Me.FGridIngredients.RowCount - 1)
        End If
    End Sub
    ''' <summary>
    ''' Deletes the current row after the user confirms, reloads the grid and keeps the cursor near
    ''' the same position.
    ''' </summary>
    Public Sub DeleteOneRow()
        Dim mGridIndex As Integer
        If mIndexCellGrid(Me.FGridIngredients) = True Then
            If MsgBox(Lng("SHL00041") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
                With Me.FGridIngredients
                    mGridIndex = mGridRowIndex
                    ' A row with no rID was never saved, so no SQL is needed. The reload removes
                    ' it from the grid, along with any other unsaved rows.
                    If CStr(.Item(9, mGridRowIndex).Value) <> "" Then
                        Call ExecuteSQL("DELETE FROM ShoppingListRows WHERE rID = " & .Item(9, mGridRowIndex).Value, "")
                    End If
                    Call LoadShoppingList(Me.Text_name.Text)

                    ' Focus goes back to the same index, or to the new last row if the deleted row
                    ' was at the end. For example, after deleting index 4 of 5 rows, 4 rows remain
                    ' and focus goes to index 3.
                    If .RowCount > mGridIndex Then
                        .CurrentCell = .Item(3, mGridIndex)
                    ElseIf .RowCount > 0 Then
                        .CurrentCell = .Item(3, .RowCount - 1)
                    End If
                End With
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the selected list, including all its rows, under a new name the user enters.
    ''' </summary>
    Private Sub menu_copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menu_copy.Click
        Dim mName As String = "", mParent_ID As String, mID As Integer,
            mListFirst As String
        Dim mItems As String(,)
        If Me.Text_name.Text = "" Then Exit Sub
        ' The prompt starts with the current name. Accepting it unchanged hits the existing-name
        ' check just below and is refused.
        mName = InputBox(Lng("SHL00023") & ":", Lng("SHL00023"), Me.Text_name.Text)

        mListFirst = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(mName, 0))
        If mListFirst <> "" Then
            MsgBox(Lng("SHL00047") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
            Exit Sub
        End If

        ' A blank result, such as one from cancel, stops here.
        If Trim(mName) = "" Then Exit Sub
        mParent_ID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0))
        If mParent_ID = "" Then Exit Sub
        ' The new list ID comes from mFreeID rather than Max + 1 as in menu_new.
        mID = mFreeID("ShoppingList", "rID")
        ' The source rows are read before the new list record is inserted.
        mItems = Firebird.SelectSQLArrayExpanded("SELECT rOrder, rQuantity, rUnit, rCaption, rRecipe_ID, rIngredient_ID FROM ShoppingListRows WHERE rParent_ID = " & mParent_ID)
        Call ExecuteSQL("INSERT INTO ShoppingList (rID, rName) VALUES (" & mID & ", " & SaveField(mName, 0) & ")", "")
        For i = 0 To UBound(mItems, 2)
            ' mFreeID is called again for every copied row so that each row gets its own rID.
            ' rOrder is copied unchanged, so the copy keeps the source order.
            Call ExecuteSQL("INSERT INTO ShoppingListRows (rID, rParent_ID, rOrder, rQuantity, rUnit, rCaption, rRecipe_ID, rIngredient_ID) VALUES (" & _
                            SaveField(mFreeID("ShoppingListRows", "rID"), 1) & ", " & SaveField(mID, 1) & ", " & SaveField(mItems(0, i), 1) & ", " & _
                            SaveField(mItems(1, i), 1) & ", " & SaveField(mItems(2, i), 0) & ", " & SaveField(mItems(3, i), 0) & ", " & _
                            SaveField(mItems(4, i), 0) & ", " & SaveField(mItems(5, i), 0) & ")", "")
        Next
        ' After the reload, the new copy is selected in place of the first name.
        Call LoadNamesShoppingLists()
        Me.Text_name.Text = mName
    End Sub
    ''' <summary>
    ''' Fills the shared CashShoppingList with the selected list's name and rows read from the
    ''' database, then renders preview mode 3 into FPrint's browser.
    ''' </summary>
    Private Sub Button_print_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_print.Click
        Dim mID As String, mItems As String(,)
        If Me.Text_name.Text = "" Then Exit Sub
        CashShoppingList.Name = Me.Text_name.Text
        mID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0))
        If mID = "" Then Exit Sub

        ' The row array is reset to a single element before filling, so entries from an earlier
        ' print do not remain. ReDim Preserve then grows it by one element for each row.
        ReDim CashShoppingList.Row(0)
        mItems = Firebird.SelectSQLArrayExpanded("SELECT A.rIngredient_ID, A.rRecipe_ID, A.rQuantity, A.rUnit, A.rCaption FROM ShoppingListRows A WHERE A.rParent_ID = " & mID & " ORDER BY A.rOrder ASC")
        For i = 0 To UBound(mItems, 2)
            ReDim Preserve CashShoppingList.Row(i)
            ' The quantity column here is index 2 because this query has no rID column. Zero
            ' quantities are printed as blank, as in the grid.
            If mItems(2, i) = "0" Or mItems(2, i) = "0,00" Then
                CashShoppingList.Row(i).Quantity = ""
            Else
                CashShoppingList.Row(i).Quantity = RemoveNullDecimal(mItems(2, i))
            End If
            CashShoppingList.Row(i).Unit = mItems(3, i)
            CashShoppingList.Row(i).Caption = mItems(4, i)
            CashShoppingList.Row(i).Recipe_ID = mItems(1, i)
            CashShoppingList.Row(i).Ingredient_ID = mItems(0, i)
        Next
        RecipePreviewHtm("", 3)
        With FPrint
            .WebBrowser.DocumentText = PreviewHtml(3)
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Builds a calendar event for the selected list and opens it in the main window's browser.
    ''' Each row becomes one line of the event details.
    ''' </summary>
    Private Sub Button_AddGoogleCallendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddGoogleCallendar.Click
        Dim mDateTime As Date = Now
        Dim mDateFormat As String
        Dim mParent_ID As String, mResult As String
        Dim mItems As String(,)
        Dim mQ As String

        ' From 17:00 local time onward, the event moves to the next day. For example, a run at
        ' 18:30 gets tomorrow's date.
        If DateAndTime.Hour(Now) > 16 Then
            mDateTime = DateAdd(DateInterval.Day, 1, mDateTime)
        End If
        ' yyyyMMdd is the date part of the dates parameter. The T160000Z and T170000Z suffixes
        ' make a one-hour slot in UTC.
        mDateFormat = Format(mDateTime, "yyyyMMdd")

        mParent_ID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & SaveField(Me.Text_name.Text, 0))
        mItems = Firebird.SelectSQLArrayExpanded("SELECT A.rQuantity, A.rUnit, A.rCaption FROM ShoppingListRows A WHERE A.rParent_ID = " & mParent_ID & " ORDER BY A.rOrder ASC")

        mResult = ""
        For i = 0 To UBound(mItems, 2)
            ' Each line reads "quantity unit caption", with empty parts removed by Trim. For
            ' example, quantity "0", unit "kg" and caption "flour" give "kg flour".
            If mItems(0, i) <> "0,00" And mItems(0, i) <> "0" Then
                mQ = RemoveNullDecimal(mItems(0, i))
            Else
                mQ = ""
            End If
            mQ = Trim(mQ & " " & mItems(1, i))
            mQ = Trim(mQ & " " & mItems(2, i))
            ' Rows whose parts are all empty add no line.
            If mQ <> "" Then mResult = mResult & mQ & vbNewLine
        Next
        mResult = RemoveLastSeparator(mResult, vbNewLine & vbNewLine)
        ' When there are no lines, nothing is opened and the form stays open.
        If mResult <> "" Then
            mResult = mGoogleConvert(mResult)
            FMain.FFTools.Visible = False
            ' Both the title and the details go through mGoogleConvert before being placed in the
            ' query string.
            FMain.FHtmW.Navigate("http://www.google.com/calendar/event?action=TEMPLATE&text=" & mGoogleConvert(Lng("SHL00001") & " - " & Me.Text_name.Text) & "&dates=" & mDateFormat & "T160000Z/" & mDateFormat & "T170000Z&details=" & mResult & "&location=&trp=false&sprop=&sprop=name:")
            ' Switching to tab 1 brings the browser into view, and closing this form hands control
            ' back to the main window.
            FMain.FTabsMain.SelectedIndex = 1
            Me.Close()
        End If
    End Sub
End Class

' Lets the user pick ingredient rows in FGridIngredients and append the checked ones to a shopping
' list that is new or already stored in the Firebird ShoppingList and ShoppingListRows tables.
' Column 2 holds the check mark, columns 0 and 1 the ingredient and recipe IDs, columns 3 to 5
' quantity, unit and caption, and column 8 the value the filter combo matches. Row-level actions
' read mGridRowIndex only after Functions.mIndexCellGrid returns True. On insert, IsValidate runs
' before any list is created, so the duplicate check only looks at lists that already exist.
Imports FirebirdSql.Data.FirebirdClient
Imports eKucharka.Main
Imports eKucharka.AuxiliaryFunction
Public Class FAddShoppingList

    Private Sub ToolStrip_2_ItemClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ToolStrip_2.ItemClicked

    End Sub

    Private Sub Button_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Cancel.Click
        ' Nothing is written to the database on cancel, because every insert happens in
        ' Button_insert_Click.
        Me.Close()
    End Sub

    Private Sub FAddShoppingList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form is localized only while its title is still the placeholder text.
        If Me.Text = "_Pridat do nakupniho seznamu" Then Call Functions.LokalForm(Me)
        Call Me.LoadNamesShoppingLists()
    End Sub

    ''' <summary>
    ''' Fills the name combo with stored list names in alphabetical order, so the user can append to
    ''' an existing list or type a new name.
    ''' </summary>
    Public Sub LoadNamesShoppingLists()
        Dim cSynch As Integer, mList() As String
        Const mSQLCommand As String = "SELECT rName FROM ShoppingList ORDER BY rName"

        mList = Firebird.SelectSQLArray(mSQLCommand)

        Text_name.Items.Clear()
        For cSynch = 0 To UBound(mList)
            Text_name.Items.Add(mList(cSynch))
        Next
        ' Clearing the text leaves no list preselected, so Button_insert_Click rejects the form
        ' until a name is chosen or typed.
        Text_name.Text = ""
    End Sub

    Private Sub ToolBar_SelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_SelectAll.Click
        Dim cSynch As Integer

        ' Only visible rows are checked, so with a filter active, rows hidden by Text_Filter keep
        ' their current state.
        With FGridIngredients
            For cSynch = 0 To FGridIngredients.RowCount - 1
                If .Rows(cSynch).Visible = True Then .Item(2, cSynch).Value = True
            Next
        End With
    End Sub

    Private Sub ToolBar_UnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_UnSelect.Click
        Dim cSynch As Integer

        ' Like SelectAll, this only touches rows the filter leaves visible.
        With FGridIngredients
            For cSynch = 0 To FGridIngredients.RowCount - 1
                If .Rows(cSynch).Visible = True Then .Item(2, cSynch).Value = False
            Next
        End With
    End Sub

    Private Sub FGridIngredients_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGridIngredients.DoubleClick

    End Sub

    Private Sub FGridIngredients_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGridIngredients.KeyDown

        ' Space or Insert flips the check box in column 2 of the current row, and Insert also
        ' steps to the next row so a run of rows can be marked by holding it.
        If e.KeyCode = Keys.Space Or e.KeyCode = Keys.Insert And e.Alt = False And e.Control = False And e.Shift = False Then
            If Functions.mIndexCellGrid(FGridIngredients) = True Then
                If FGridIngredients.Item(2, mGridRowIndex).Value = True Then
                    FGridIngredients.Item(2, mGridRowIndex).Value = False
                Else
                    FGridIngredients.Item(2, mGridRowIndex).Value = True
                End If
                If e.KeyCode = Keys.Insert Then
                    If mGridRowIndex < FGridIngredients.RowCount - 1 Then FGridIngredients.CurrentCell = FGridIngredients.Item(2, mGridRowIndex + 1)
                End If
            End If

        ElseIf e.KeyCode = Keys.Down And e.Alt = True And e.Shift = False And e.Control = False Then
            ' Alt+Down and Alt+Up pass False so the current cell is not moved onto the shifted
            ' row.
            Call Me.MoveDownGrid(False)
        ElseIf e.KeyCode = Keys.Up And e.Alt = True And e.Shift = False And e.Control = False Then
            Call Me.MoveUpGrid(False)
        ElseIf e.KeyCode = Keys.Insert And e.Alt = True And e.Shift = False And e.Control = False Then
            ' Alt+Insert appends an empty row and puts the cursor in its quantity column (3), the
            ' same as ToolBar_New.
            FGridIngredients.Rows.Add()
            FGridIngredients.CurrentCell = FGridIngredients.Item(3, FGridIngredients.RowCount - 1)
        End If
    End Sub

    Private Sub FGridIngredients_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridIngredients.CellContentClick

    End Sub

    Private Sub ToolBar_Up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Up.Click
        Call Me.MoveUpGrid()
    End Sub

    Private Sub ToolBar_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Down.Click
        Call Me.MoveDownGrid()
    End Sub
    ''' <summary>
    ''' Swaps every cell value and back colour of the current row with the row above. mMove decides
    ''' whether the current cell follows the row to its new position. The first row (index 0) is
    ''' left unchanged.
    ''' </summary>
    Public Sub MoveUpGrid(Optional ByVal mMove As Boolean = True)
        Dim mColor As Color, mTemp As String, cSynch As Integer
        If Functions.mIndexCellGrid(FGridIngredients) = True Then
            If mGridRowIndex > 0 Then
                With FGridIngredients
                    ' The neighbour's colour is saved from column 0 only and then given to every
                    ' column of the current row.
                    mColor = .Item(0, mGridRowIndex - 1).Style.BackColor
                    For cSynch = 0 To .ColumnCount - 1
                        mTemp = .Item(cSynch, mGridRowIndex - 1).Value
                        .Item(cSynch, mGridRowIndex - 1).Value = .Item(cSynch, mGridRowIndex).Value
                        .Item(cSynch, mGridRowIndex).Value = mTemp

                        .Item(cSynch, mGridRowIndex - 1).Style.BackColor = .Item(cSynch, mGridRowIndex).Style.BackColor
                        .Item(cSynch, mGridRowIndex).Style.BackColor = mColor
                    Next
                    If mMove = True Then .CurrentCell = .Item(2, mGridRowIndex - 1)
                End With
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveUpGrid: swaps with the row below and does nothing on the last row.
    ''' </summary>
    Public Sub MoveDownGrid(Optional ByVal mMove As Boolean = True)
        Dim mColor As Color, mTemp As String, cSynch As Integer
        If Functions.mIndexCellGrid(FGridIngredients) = True Then
            If mGridRowIndex < FGridIngredients.RowCount - 1 Then
                With FGridIngredients
                    mColor = .Item(0, mGridRowIndex + 1).Style.BackColor
                    For cSynch = 0 To .ColumnCount - 1
                        mTemp = .Item(cSynch, mGridRowIndex + 1).Value
                        .Item(cSynch, mGridRowIndex + 1).Value = .Item(cSynch, mGridRowIndex).Value
                        .Item(cSynch, mGridRowIndex).Value = mTemp

                        .Item(cSynch, mGridRowIndex + 1).Style.BackColor = .Item(cSynch, mGridRowIndex).Style.BackColor
                        .Item(cSynch, mGridRowIndex).Style.BackColor = mColor
                    Next
                    If mMove = True Then .CurrentCell = .Item(2, mGridRowIndex + 1)
                End With
            End If
        End If
    End Sub

    Private Sub Text_Filter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Filter.SelectedIndexChanged
        Dim cSynch As Integer
        With FGridIngredients
            ' The "-all-" style entry, the lowercased localized text wrapped in dashes, shows
            ' every row. Any other entry shows only rows whose column 8 equals the chosen text.
            If Text_Filter.Text = "-" & LCase(Functions.Lng("SHL00032")) & "-" Then
                For cSynch = 0 To .RowCount - 1
                    .Rows(cSynch).Visible = True
                Next
            Else
                For cSynch = 0 To .RowCount - 1
                    If .Item(8, cSynch).Value = Text_Filter.Text Then
                        .Rows(cSynch).Visible = True
                    Else
                        .Rows(cSynch).Visible = False
                    End If
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Validates the name, asks about duplicates, creates the list header if needed, then appends
    ''' each checked row with increasing rOrder and closes the form.
    ''' </summary>
    Private Sub Button_insert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_insert.Click
        Dim mSQLCommand, mrParentID As String, cSynch, mRowOrder, mMax As Integer, mParent As String = ""
        If Text_name.Text = "" Then
            MsgBox(Functions.Lng("SHL00016") & "!", MsgBoxStyle.Critical, Functions.Lng("SHL00015"))
            Text_name.Focus()
            Exit Sub
        End If

        If Me.IsValidate = False Then Exit Sub

        ' A list is looked up by its name, so typing an existing name appends to that list instead
        ' of creating a second one.
        mrParentID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & Functions.SaveField(Text_name.Text, 0))
        If mrParentID = "" Then
            mSQLCommand = "INSERT INTO ShoppingList (rID, rName) VALUES (" & Functions.mFreeID("ShoppingList", "rID") & ", " & Functions.SaveField(Text_name.Text, 0) & ")"
            Call AuxiliaryFunction.ExecuteSQL(mSQLCommand, "")
            ' The ID is read back by name because mFreeID's value is not kept after the INSERT.
            mrParentID = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & Functions.SaveField(Text_name.Text, 0))
        End If

        With FGridIngredients
            ' New rows continue after the list's current highest order. For example, with
            ' MAX(rOrder) = 4, three checked rows get orders 5, 6 and 7.
            mMax = Functions.mCInt(Firebird.SelectSQL("SELECT MAX(rOrder) FROM ShoppingListRows WHERE rParent_ID = " & mrParentID)) + 1
            mRowOrder = mMax
            For cSynch = 0 To .RowCount - 1
                ' Unchecked rows are skipped whether or not they are visible, so hidden rows that
                ' are checked are still inserted.
                If .Item(2, cSynch).Value = True Then
                    mSQLCommand = "INSERT INTO ShoppingListRows (rID, " & _
                                    "rParent_ID, " & _
                                    "rOrder, " & _
                                    "rQuantity, " & _
                                    "rUnit, " & _
                                    "rCaption, " & _
                                    "rRecipe_ID, " & _
                                    "rIngredient_ID) " & _
                                    "VALUES (" & Functions.mFreeID("ShoppingListRows", "rID") & ", " & _
                                    mrParentID & ", " & _
                                    mRowOrder & ", " & _
                                    Functions.SaveField(.Item(3, cSynch).Value, 1) & ", " & _
                                    Functions.SaveField(.Item(4, cSynch).Value, 0) & ", " & _
                                    Functions.SaveField(.Item(5, cSynch).Value, 0) & ", " & _
                                    Functions.SaveField(.Item(1, cSynch).Value, 0) & ", " & _
                                    Functions.SaveField(.Item(0, cSynch).Value, 0) & _
                                    ")"
                    Call AuxiliaryFunction.ExecuteSQL(mSQLCommand, "")
                    mRowOrder += 1
                End If
            Next
        End With
        ' The message appears only if at least one row was inserted (mRowOrder moved past mMax).
        ' With nothing checked, the form still closes silently, possibly after creating an empty
        ' list header.
        If mRowOrder > mMax Then
            MsgBox(Functions.Lng("SHL00040") & " '" & Text_name.Text & "'", MsgBoxStyle.Information, Functions.Lng("ERR00015"))
        End If
        Me.Close()
    End Sub

    Private Sub ToolBar_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Edit.Click
        Call Me.GridEditItem()
    End Sub

    ''' <summary>
    ''' Opens FEditIngredient modally with the current row's quantity, unit and caption, and the row
    ''' index in Text_ID.
    ''' </summary>
    Public Sub GridEditItem()
        If Functions.mIndexCellGrid(FGridIngredients) = True Then
            With FEditIngredient
                .Text_Quantity.Text = FGridIngredients.Item(3, mGridRowIndex).Value
                .Text_Unit.Text = FGridIngredients.Item(4, mGridRowIndex).Value
                .Text_Caption.Text = FGridIngredients.Item(5, mGridRowIndex).Value
                .Text_ID.Text = mGridRowIndex

                .Text = Functions.Lng("SHL00033")
                .ShowDialog()

                ' An emptied Text_ID is treated as a cancel. Otherwise the edited texts are
                ' written back into columns 3 to 5 of the same row.
                If .Text_ID.Text <> "" Then
                    FGridIngredients.Item(3, mGridRowIndex).Value = .Text_Quantity.Text
                    FGridIngredients.Item(4, mGridRowIndex).Value = .Text_Unit.Text
                    FGridIngredients.Item(5, mGridRowIndex).Value = .Text_Caption.Text
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Appends an empty row and focuses its quantity cell. Its ID columns 0 and 1 stay empty until
    ''' filled elsewhere.
    ''' </summary>
    Private Sub ToolBar_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_New.Click
        FGridIngredients.Rows.Add()
        FGridIngredients.CurrentCell = FGridIngredients.Item(3, FGridIngredients.RowCount - 1)
    End Sub

    Private Sub ToolBar_Convert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBar_Convert.Click
        ' The unit converter gets the current row's quantity and unit, as FView's
        ' ButtonTool_Convert gives it the selected text.
        If Functions.mIndexCellGrid(FGridIngredients) = True Then
            With FConvertUnit
                .FTUnit.SelectedIndex = -1
                ' Appending "" turns a Nothing cell value into an empty string before it is passed
                ' on.
                .FTUnit_initialize.Text = Functions.IsUnitConvert(FGridIngredients.Item(4, mGridRowIndex).Value & "")
                .FTUnit.Text = .FTUnit_initialize.Text
                .FTQuantity.Text = FGridIngredients.Item(3, mGridRowIndex).Value & ""
                .ShowDialog()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Returns True unless the target list already exists, holds checked rows with the same recipe
    ''' and ingredient IDs, and the user answers No to appending them again.
    ''' </summary>
    Private Function IsValidate() As Boolean
        Dim mRecTemp() As String
        Const mSQLCommand As String = "SELECT rID FROM ShoppingListRows WHERE rParent_ID = "
        Dim mSQLResult As String = ""
        Dim mHeader, mParent As String, cSynch As Integer
        IsValidate = True
        mHeader = ""
        mParent = Firebird.SelectSQL("SELECT rID FROM ShoppingList WHERE rName = " & Functions.SaveField(Text_name.Text, 0))
        ' A list that does not exist yet cannot hold duplicates, so validation passes.
        If mParent = "" Then Exit Function

        With FGridIngredients
            For cSynch = 0 To .RowCount - 1
                If .Item(2, cSynch).Value = True Then
                    mSQLResult = Firebird.SelectSQL(mSQLCommand & mParent & " AND rRecipe_ID = " & Functions.SaveField(.Item(1, cSynch).Value, 0) & " AND rIngredient_ID = " & Functions.SaveField(.Item(0, cSynch).Value, 0))
                    If mSQLResult <> "" Then
                        ' Each duplicate adds one line, column 8 then quantity, unit and caption,
                        ' ended by vbNewLine.
                        mHeader &= .Item(8, cSynch).Value & " - " & .Item(3, cSynch).Value & " " & .Item(4, cSynch).Value & " " & .Item(5, cSynch).Value & vbNewLine
                    End If
                End If
            Next

            If mHeader <> "" Then
                mRecTemp = Split(mHeader, vbNewLine)
                ' The trailing vbNewLine leaves an empty last element after Split. With 60
                ' duplicates, UBound is 60, so only elements 0 to 50 (51 lines) are kept for the
                ' message box.
                If UBound(mRecTemp) > 50 Then
                    mHeader = ""
                    For cSynch = 0 To 50
                        mHeader &= mRecTemp(cSynch) & vbNewLine
                    Next
                End If
                ' Drops the final separator so the message does not end with a blank line.
                mHeader = AuxiliaryFunction.RemoveLastSeparator(mHeader, vbNewLine)

                If MsgBox(Functions.Lng("SHL00037") & "!" & vbNewLine & Functions.Lng("SHL00038") & "?" & vbNewLine & vbNewLine & Functions.Lng("SHL00039") & ":" & vbNewLine & mHeader, MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Functions.Lng("GLO00007")) = MsgBoxResult.No Then
                    IsValidate = False
                End If

            End If
        End With
    End Function

    Private Sub FGridIngredients_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles FGridIngredients.CellValidating
        ' Only the quantity column (3) of real rows is checked. Text that is empty or numeric
        ' passes.
        If e.ColumnIndex = 3 And e.RowIndex > -1 Then
            If Not FGridIngredients.EditingControl Is Nothing Then
                If Not (IsNumeric(FGridIngredients.EditingControl.Text) Or FGridIngredients.EditingControl.Text = "") Then
                    MsgBox(Functions.Lng("ERR00010") & " '" & FGridIngredients.Columns(3).HeaderText & "'!" & vbNewLine & Functions.Lng("ERR00014") & ".", MsgBoxStyle.Critical, Functions.Lng("ERR00011"))
                    ' Cancelling keeps the cell in edit mode until a valid quantity is entered.
                    e.Cancel = True
                End If
            End If
        End If
    End Sub
End Class

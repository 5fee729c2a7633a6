''' <summary>
''' Manages a meal calendar stored in the Callendar table, with a day view and a week view on
''' TabControl1. Dates are stored as integers through eDateToInteger and read back with
''' eIntegerToDate, and meals are grouped by rDish, where 0, 1 and 2 map to List_snidane, List_Obed
''' and List_Vecere. RefreshDayMenu fills those three lists and mDayRecords, a (dish, position)
''' table of Callendar rIDs that RemoveItem, MoveUp, MoveDown and EditItem read by list index, so
''' those lists and mDayRecords must stay aligned. RefreshWeekMenu fills the seven day lists, and
''' mLastDate holds the Monday it last loaded so the same week is not queried twice. Both refreshes
''' also fill Main.CashCallendarRecipes, which the print button uses.
''' </summary>
Public Class FCallendar
    'Last date for preview week
    Public mLastDate As Date

    'Record IDs for each dish
    Public mDayRecords(,) As String

    'Form Load
    Private Sub FCallendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The localisation and tooltip setup runs only while the caption still holds the
        ' "_Kalendar" value. The tooltips are grouped by role: CAL00026 on every delete button,
        ' CAL00029 on move-up, CAL00030 on move-down, CAL00031 on edit, CAL00032 on the seven day
        ' buttons, and CAL00033 and CAL00034 on backward and forward.
        If Me.Text = "_Kalendar" Then
            'Local form
            Call Functions.LokalForm(Me)
            ToolTip.SetToolTip(Button15, Lng("CAL00026"))
            ToolTip.SetToolTip(Button18, Lng("CAL00026"))
            ToolTip.SetToolTip(Button21, Lng("CAL00026"))
            ToolTip.SetToolTip(Button22, Lng("CAL00026"))
            ToolTip.SetToolTip(Button23, Lng("CAL00026"))
            ToolTip.SetToolTip(Button4, Lng("CAL00026"))
            ToolTip.SetToolTip(Button6, Lng("CAL00026"))
            ToolTip.SetToolTip(Button8, Lng("CAL00026"))
            ToolTip.SetToolTip(Button25, Lng("CAL00026"))
            ToolTip.SetToolTip(Button27, Lng("CAL00026"))

            ToolTip.SetToolTip(Button12, Lng("CAL00029"))
            ToolTip.SetToolTip(Button9, Lng("CAL00029"))
            ToolTip.SetToolTip(Button1, Lng("CAL00029"))

            ToolTip.SetToolTip(Button13, Lng("CAL00030"))
            ToolTip.SetToolTip(Button16, Lng("CAL00030"))
            ToolTip.SetToolTip(Button30, Lng("CAL00030"))

            ToolTip.SetToolTip(Button14, Lng("CAL00031"))
            ToolTip.SetToolTip(Button17, Lng("CAL00031"))
            ToolTip.SetToolTip(Button20, Lng("CAL00031"))

            ToolTip.SetToolTip(Button11, Lng("CAL00032"))
            ToolTip.SetToolTip(Button2, Lng("CAL00032"))
            ToolTip.SetToolTip(Button3, Lng("CAL00032"))
            ToolTip.SetToolTip(Button5, Lng("CAL00032"))
            ToolTip.SetToolTip(Button7, Lng("CAL00032"))
            ToolTip.SetToolTip(Button24, Lng("CAL00032"))
            ToolTip.SetToolTip(Button26, Lng("CAL00032"))

            ToolTip.SetToolTip(Button29, Lng("CAL00033"))
            ToolTip.SetToolTip(Button28, Lng("CAL00034"))
        End If

        'Display view
        GetLoadBoldDay()

        ' Setting the index to its current value raises no SelectedIndexChanged, so the day lists
        ' are filled explicitly on the next line.
        TabControl1.SelectedIndex = 0
        RefreshDayMenu(MonthCalendar1.SelectionRange.Start)
    End Sub

    'If user changes day view
    Private Sub MonthCalendar1_DateChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles MonthCalendar1.DateChanged
        ' Index 1 is the week tab and any other index is the day view, so each date change reloads
        ' whichever view is visible.
        If TabControl1.SelectedIndex = 1 Then
            RefreshWeekMenu(e.Start)
        Else
            RefreshDayMenu(e.Start)
        End If
    End Sub

    ''' <summary>
    ''' Marks in bold every date that has at least one Callendar row. It reads the distinct rDate
    ''' integers and converts each one to a Date.
    ''' </summary>
    Public Sub GetLoadBoldDay()
        'Load data
        Dim mDays() As String
        mDays = Firebird.SelectSQLArray("SELECT rDate FROM Callendar GROUP BY rDate")

        ' mDate gets the same upper bound as mDays, so its entries line up one to one with the
        ' query rows. Empty rows keep the default Date.
        Dim mJ As Long, mDate(UBound(mDays)) As Date
        For mJ = 0 To UBound(mDays)
            If mDays(mJ) <> "" Then
                mDate(mJ) = Functions.eIntegerToDate(CInt(mDays(mJ)))
            End If
        Next mJ

        ' When the first entry is still the default Date, the query gave no usable date and the
        ' bold marks are cleared instead.
        If mDate(0) <> "1.1.0001 0:00:00" Then
            MonthCalendar1.BoldedDates = mDate
        Else
            MonthCalendar1.BoldedDates = New Date() {}
        End If
    End Sub

    ''' <summary>
    ''' Loads one day. For each dish 0 to 2 it queries that day's rows in rOrder order, lists the
    ''' recipe names, and records each row's rID at the same position in mDayRecords. The edit, move
    ''' and delete handlers depend on that position match.
    ''' </summary>
    Public Sub RefreshDayMenu(ByVal mDate As Date)
        Dim mSQL() As String, mObjectM As ListBox, mText(2) As String
        Dim mReplyID(,) As String
        Dim mDay, mCount As Integer
        '===============================================================================

        Label11.Text = mDate

        ' Seven slots are allocated to match the week layout, but the day view fills only slot 0.
        ' The ReDim also discards any week data cached earlier.
        ReDim Main.CashCallendarRecipes.Row1(6)
        ReDim Main.CashCallendarRecipes.Row2(6)
        ReDim Main.CashCallendarRecipes.Row3(6)
        Main.CashCallendarRecipes.Period = mDate

        Main.CashCallendarRecipes.Row1(0).DateText = mDate
        Main.CashCallendarRecipes.Row2(0).DateText = mDate
        Main.CashCallendarRecipes.Row3(0).DateText = mDate

        ' Only the last dimension can grow with ReDim Preserve, so rIDs are stored as (dish,
        ' position). The position column grows to the longest dish list, and shorter dishes leave
        ' their trailing cells empty.
        ReDim mDayRecords(2, 0)
        For mDay = 0 To 2

            ReDim mSQL(4)
            mSQL(0) = "SELECT R.rName, A.rID FROM Callendar A LEFT JOIN Recipe R ON A.rParentID = R.rID WHERE A.rDate = "
            mSQL(1) = eDateToInteger(mDate)
            mSQL(2) = " AND A.rDish = "
            mSQL(3) = mDay
            mSQL(4) = " ORDER BY A.rOrder"

            ' The expanded result is indexed (column, row). Column 0 is R.rName and column 1 is
            ' A.rID.
            mReplyID = Firebird.SelectSQLArrayExpanded(Join(mSQL, ""))

            Select Case mDay
                Case 0
                    mObjectM = List_snidane
                Case 1
                    mObjectM = List_Obed
                Case Else
                    mObjectM = List_Vecere
            End Select

            mObjectM.Items.Clear()

            ' Starts at -1 so the first row that is kept gets position 0.
            mCount = -1
            For mTempCount As Integer = 0 To UBound(mReplyID, 2)
                ' Rows with a blank rID are skipped and do not advance mCount. This keeps list
                ' index and mDayRecords position equal. For example, rows [x, blank, y] become
                ' positions 0 and 1.
                If Trim(mReplyID(1, mTempCount)) <> "" Then
                    mCount += 1

                    If UBound(mDayRecords, 2) < mCount Then
                        ReDim Preserve mDayRecords(2, mCount)
                    End If
                    mObjectM.Items.Add(mReplyID(0, mTempCount))

                    'Set for Print
                    mText(mDay) = mText(mDay) & mReplyID(0, mTempCount) & "<br>"
                    mDayRecords(mDay, mCount) = mReplyID(1, mTempCount)
                End If
            Next mTempCount

            Select Case mDay
                Case 0
                    ' The names joined with "<br>" go into the dish row's slot 0 for the HTML
                    ' print, with the trailing separator removed.
                    Main.CashCallendarRecipes.Row1(0).Recipes = RemoveLastSeparator(mText(mDay), "<br>")
                Case 1
                    Main.CashCallendarRecipes.Row2(0).Recipes = RemoveLastSeparator(mText(mDay), "<br>")
                Case 2
                    Main.CashCallendarRecipes.Row3(0).Recipes = RemoveLastSeparator(mText(mDay), "<br>")
            End Select

        Next mDay
        '===============================================================================
    End Sub

    'Navacanie a zaradenie zaznamov pre tyzde do poli(datumovych)
    Public Sub RefreshWeekMenu(ByVal mDate As Date)
        Dim mDateTemp As Date, mDateSelect As Date, mDay As Integer
        Dim mSQL() As String
        Dim mDateFrom As Date, mDateTo As Date
        Dim mListBox As ListBox

        Dim mResults(,) As String, I As Integer, J As Integer
        Dim mDayText As String
        Dim mArry(6, 2) As String
        '===============================================================================

        Main.CashCallendarRecipes.Period = ""

        ' Counts back to Monday, so weeks run Monday to Sunday. For example, a Wednesday gives -2.
        ' Sunday falls into Case Else and gives -6.
        Select Case mDate.DayOfWeek
            Case DayOfWeek.Monday
                mDay = 0
            Case DayOfWeek.Tuesday
                mDay = -1
            Case DayOfWeek.Wednesday
                mDay = -2
            Case DayOfWeek.Thursday
                mDay = -3
            Case DayOfWeek.Friday
                mDay = -4
            Case DayOfWeek.Saturday
                mDay = -5
            Case Else
                mDay = -6
        End Select

        mDateSelect = DateAdd(DateInterval.Day, mDay, mDate)
        ' The reload is skipped when the same week is already shown on the week tab. Being on the
        ' day tab forces a reload. Callers that must reload the same week clear mLastDate first.
        If mLastDate <> mDateSelect Or TabControl1.SelectedIndex = 0 Then
            ReDim Main.CashCallendarRecipes.Row1(6)
            ReDim Main.CashCallendarRecipes.Row2(6)
            ReDim Main.CashCallendarRecipes.Row3(6)

            mLastDate = mDateSelect
            mDateFrom = mDateSelect
            ' Sunday is six days after Monday. For example, from Wednesday the 10th, mDay is -2,
            ' Monday is the 8th and Sunday is the 14th.
            mDateTemp = DateAdd(DateInterval.Day, mDay + 6, mDate.Date)
            mDateTo = mDateTemp

            ' Consecutive integers are treated as consecutive days, so adding 0 to 6 to Monday's
            ' value labels each weekday slot.
            Dim mDateAsInt As Integer = eDateToInteger(mDateFrom)
            For mDay = 0 To 6
                Main.CashCallendarRecipes.Row1(mDay).DateText = eIntegerToDate(mDateAsInt + mDay)
                Main.CashCallendarRecipes.Row2(mDay).DateText = eIntegerToDate(mDateAsInt + mDay)
                Main.CashCallendarRecipes.Row3(mDay).DateText = eIntegerToDate(mDateAsInt + mDay)
            Next

            List_Po.Items.Clear() : List_Ut.Items.Clear()
            List_St.Items.Clear() : List_Ct.Items.Clear()
            List_Pa.Items.Clear() : List_So.Items.Clear()
            List_Ne.Items.Clear()

            ' The label shows the Monday to Sunday range with the selected date in brackets.
            Label11.Text = mDateFrom & " - " & mDateTemp & " (" & mDate & ")"
            Main.CashCallendarRecipes.Period = mDateFrom & " - " & mDateTemp

            ReDim mSQL(4)
            mSQL(0) = "SELECT R.rName, A.rDish, A.rDate FROM Callendar A LEFT JOIN "
            mSQL(0) &= "Recipe R ON A.rParentID = R.rID WHERE A.rDate > "
            ' The strict bounds shifted by one day make the range inclusive from Monday to Sunday.
            mSQL(1) = eDateToInteger(mDateFrom) - 1
            mSQL(2) = " AND A.rDate < "
            mSQL(3) = eDateToInteger(mDateTo) + 1
            mSQL(4) = " ORDER BY A.rDate ASC, A.rDish ASC, A.rOrder ASC"

            ' Rows come back sorted by date, dish and order, so the names joined in each cell keep
            ' their rOrder sequence.
            mResults = Firebird.SelectSQLArrayExpanded(Join(mSQL, ""))
            For I = 0 To UBound(mResults, 2)
                mDayText = mResults(2, I)
                ' rDate text is matched against Monday's integer plus 0 to 5 to pick the day
                ' column J. Any other value falls to column 6, which is Sunday.
                Select Case mDayText
                    Case CStr(mDateAsInt) : J = 0
                    Case CStr(mDateAsInt + 1) : J = 1
                    Case CStr(mDateAsInt + 2) : J = 2
                    Case CStr(mDateAsInt + 3) : J = 3
                    Case CStr(mDateAsInt + 4) : J = 4
                    Case CStr(mDateAsInt + 5) : J = 5
                    Case Else : J = 6
                End Select
                ' rDish is used directly as the second index of mArry(6, 2), so it must be 0, 1 or
                ' 2. Names are collected per cell with "; " between them.
                mArry(J, CInt(mResults(1, I))) = mArry(J, CInt(mResults(1, I))) & mResults(0, I) & "; "
            Next I

            Dim mText As String

            ' Each day list gets at most three lines, one per non-empty dish and always in dish
            ' order 0, 1, 2. Each line starts with a fixed prefix that DeleteItemDay later reads
            ' back.
            For mDay = 0 To UBound(mArry)
                Select Case mDay
                    Case 0 : mListBox = List_Po
                    Case 1 : mListBox = List_Ut
                    Case 2 : mListBox = List_St
                    Case 3 : mListBox = List_Ct
                    Case 4 : mListBox = List_Pa
                    Case 5 : mListBox = List_So
                    Case Else : mListBox = List_Ne
                End Select
                For J = 0 To UBound(mArry, 2)
                    Select Case J
                        ' These prefixes are fixed text rather than Lng strings, and DeleteItemDay
                        ' compares against their lowercase forms. Changing one here means changing
                        ' the matching test there.
                        Case 0 : mText = "SNÍDANĚ: "
                        Case 1 : mText = "OBĚD: "
                        Case Else : mText = "VEČEŘE: "
                    End Select
                    ' The trailing "; " is removed before the empty test, so a cell with no names
                    ' stays Nothing and is skipped.
                    mArry(mDay, J) = RemoveLastSeparator(mArry(mDay, J), "; ")

                    'Save results
                    If mArry(mDay, J) IsNot Nothing AndAlso mArry(mDay, J) <> "" Then
                        mListBox.Items.Add(mText & mArry(mDay, J))

                        Select Case J
                            Case 0
                                ' The same joined text is cached per day and dish for the week
                                ' print.
                                Main.CashCallendarRecipes.Row1(mDay).Recipes = mArry(mDay, J)
                            Case 1
                                Main.CashCallendarRecipes.Row2(mDay).Recipes = mArry(mDay, J)
                            Case 2
                                Main.CashCallendarRecipes.Row3(mDay).Recipes = mArry(mDay, J)
                        End Select
                    End If

                Next
            Next

        End If
        '===============================================================================
    End Sub

    'Naplní ListBox aktuálně vybraným receptem
    Public Sub ShowRecMenu(ByVal mDateSelect As Date)
        ' Another week loader. It runs one query per day and dish, which is 21 in all, and uses
        ' localised CAL00004 to CAL00006 prefixes. It also fills the three dish lists for the
        ' selected date. It does not touch mDayRecords or CashCallendarRecipes.
        Dim mDateTemp As Date, mDaysSQL() As String, mDateSQL() As String
        Dim mDateFrom As Date, mDateTo As Date, mListBox As ListBox
        Dim I As Integer, J As Integer, K As Integer, mDay As Integer
        'Clear listboxes
        List_Po.Items.Clear() : List_Ut.Items.Clear()
        List_St.Items.Clear() : List_Ct.Items.Clear()
        List_Pa.Items.Clear() : List_So.Items.Clear()
        List_Ne.Items.Clear()

        'Days from start of week
        Select Case mDateSelect.DayOfWeek
            Case DayOfWeek.Monday
                mDay = 0
            Case DayOfWeek.Tuesday
                mDay = -1
            Case DayOfWeek.Wednesday
                mDay = -2
            Case DayOfWeek.Thursday
                mDay = -3
            Case DayOfWeek.Friday
                mDay = -4
            Case DayOfWeek.Saturday
                mDay = -5
            Case Else
                mDay = -6
        End Select
        mDateTemp = DateAdd(DateInterval.Day, mDay, mDateSelect.Date)
        ' It shares the mLastDate cache with RefreshWeekMenu, so a week loaded by either one
        ' suppresses the other's reload.
        If mLastDate <> mDateTemp Or TabControl1.SelectedIndex = 0 Then
            mLastDate = mDateTemp
            mDateFrom = mDateTemp
            mDateTemp = DateAdd(DateInterval.Day, mDay + 6, mDateSelect.Date)
            mDateTo = mDateTemp

            'Display
            Label11.Text = mDateFrom & " - " & mDateTemp & " (" & mDateSelect & ")"

            'Clear listboxes
            List_Po.Items.Clear() : List_Ut.Items.Clear()
            List_St.Items.Clear() : List_Ct.Items.Clear()
            List_Pa.Items.Clear() : List_So.Items.Clear()
            List_Ne.Items.Clear() : List_snidane.Items.Clear()
            List_Obed.Items.Clear() : List_Vecere.Items.Clear()

            'Load data
            For I = 0 To 6
                mDateTemp = DateAdd(DateInterval.Day, I, mDateFrom)
                For J = 0 To 2
                    ReDim mDaysSQL(4)
                    mDaysSQL(0) = "SELECT R.rName FROM Callendar A LEFT JOIN Recipe R ON A.rParentID = R.rID WHERE A.rDate = "
                    mDaysSQL(1) = eDateToInteger(mDateTemp)
                    mDaysSQL(2) = " AND A.rDish = "
                    mDaysSQL(3) = J
                    mDaysSQL(4) = " ORDER BY A.rOrder"

                    ' SelectSQLArray returns a flat array of the rName column. Empty entries are
                    ' skipped below.
                    mDateSQL = Firebird.SelectSQLArray(Join(mDaysSQL, ""))

                    'Select Object For Next Listbox
                    Select Case I
                        Case 0 : mListBox = List_Po
                        Case 1 : mListBox = List_Ut
                        Case 2 : mListBox = List_St
                        Case 3 : mListBox = List_Ct
                        Case 4 : mListBox = List_Pa
                        Case 5 : mListBox = List_So
                        Case 6 : mListBox = List_Ne
                        Case Else : mListBox = List_Ne
                    End Select

                    Dim mTemp As String = ""
                    For K = 0 To UBound(mDateSQL)
                        If mDateSQL(K) <> "" Then
                            mTemp = mTemp & mDateSQL(K) & "; "
                        End If
                    Next K

                    mTemp = RemoveLastSeparator(mTemp, "; ")
                    ' A dish with no names adds no line to the day list.
                    If Trim(mTemp) <> "" Then
                        Select Case J
                            Case 0
                                mListBox.Items.Add(UCase(Lng("CAL00004")) & ": " & mTemp)
                            Case 1
                                mListBox.Items.Add(UCase(Lng("CAL00005")) & ": " & mTemp)
                            Case 2
                                mListBox.Items.Add(UCase(Lng("CAL00006")) & ": " & mTemp)
                        End Select
                    End If

                    ' For the selected date only, each name is also listed on its own line in the
                    ' matching dish list.
                    If mDateTemp = mDateSelect Then
                        Select Case J
                            Case 0 : mListBox = List_snidane
                            Case 1 : mListBox = List_Obed
                            Case 2 : mListBox = List_Vecere
                        End Select

                        For K = 0 To UBound(mDateSQL)
                            If mDateSQL(K) <> "" Then
                                mListBox.Items.Add(mDateSQL(K))
                            End If
                        Next K

                    End If
                Next J
            Next I
        End If
    End Sub

    'If user changed page in TabControl
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Clearing the cache makes the week view always reload after a tab switch.
        mLastDate = Nothing
        If TabControl1.SelectedIndex = 1 Then
            RefreshWeekMenu(MonthCalendar1.SelectionRange.Start)
            ' The calendar export reads only the three dish lists of the day view, so it is
            ' offered only there.
            Button_AddGoogleCallendar.Enabled = False

        Else
            RefreshDayMenu(MonthCalendar1.SelectionRange.Start)
            Button_AddGoogleCallendar.Enabled = True
        End If
    End Sub

    'Delete item
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        RemoveItem(List_snidane, 0)
    End Sub

    'Delete item
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        RemoveItem(List_Obed, 1)
    End Sub

    'Delete item
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        RemoveItem(List_Vecere, 2)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        MoveUp(List_snidane, 0)
    End Sub

    ''' <summary>
    ''' Deletes the one Callendar row behind the selected line, found by the rID at the same
    ''' position in mDayRecords for this dish. It then shifts the later rIDs left. For example, ids
    ''' [a, b, c] with index 0 selected become [b, c, ""].
    ''' </summary>
    Public Sub RemoveItem(ByVal mListBox As ListBox, ByVal mDish As Integer)
        Dim mCount, mIndex As Integer
        If mListBox.SelectedIndex > -1 Then
            If MsgBox(Lng("CAL00017") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("CAL00018")) = MsgBoxResult.Yes Then
                mIndex = mListBox.SelectedIndex
                ExecuteSQL("DELETE FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex), "")
                mListBox.Items.RemoveAt(mIndex)
                ' In both cases, whether or not the loop body runs, mCount ends at the last
                ' column. The blanking line below therefore always clears the final cell.
                For mCount = mIndex To UBound(mDayRecords, 2) - 1
                    mDayRecords(mDish, mCount) = mDayRecords(mDish, mCount + 1)
                Next mCount
                mDayRecords(mDish, mCount) = ""

                ' Reloading refreshes the bold marks, since the day may now be empty, and rebuilds
                ' the lists and mDayRecords from the database.
                GetLoadBoldDay()
                RefreshDayMenu(MonthCalendar1.SelectionRange.Start)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Swaps the stored rOrder values of the selected row and the row above, then swaps the list
    ''' texts and rIDs the same way. This keeps the list, mDayRecords and the database order in
    ''' step, and selection follows the moved item. For example, rOrder 5 and 3 become 3 and 5.
    ''' </summary>
    Public Sub MoveUp(ByVal mListBox As ListBox, ByVal mDish As Integer)
        If mListBox.SelectedIndex > 0 Then
            Dim mSortRecords(1) As Integer, mTemp1, mTemp2 As String
            Dim mIndex As Integer
            mIndex = mListBox.SelectedIndex

            ' rOrder is read into an Integer array, so the stored value must be numeric.
            mSortRecords(0) = Firebird.SelectSQL("SELECT rOrder FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex))
            mSortRecords(1) = Firebird.SelectSQL("SELECT rOrder FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex - 1))
            ExecuteSQL("UPDATE Callendar SET rOrder = " & mSortRecords(1) & " WHERE rID = " & mDayRecords(mDish, mIndex), "")
            ExecuteSQL("UPDATE Callendar SET rOrder = " & mSortRecords(0) & " WHERE rID = " & mDayRecords(mDish, mIndex - 1), "")
            mTemp1 = mListBox.Items(mIndex).ToString()
            mTemp2 = mListBox.Items(mIndex - 1).ToString()
            mListBox.Items(mIndex) = mTemp2
            mListBox.Items(mIndex - 1) = mTemp1

            mTemp1 = mDayRecords(mDish, mIndex)
            mDayRecords(mDish, mIndex) = mDayRecords(mDish, mIndex - 1)
            mDayRecords(mDish, mIndex - 1) = mTemp1

            mListBox.SelectedIndex = mIndex - 1
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp with the row below. The guard rejects the last line and an empty selection.
    ''' </summary>
    Public Sub MoveDown(ByVal mListBox As ListBox, ByVal mDish As Integer)
        If mListBox.SelectedIndex > -1 AndAlso mListBox.SelectedIndex < mListBox.Items.Count - 1 Then
            Dim mSortRecords(1) As Integer, mTemp1, mTemp2 As String
            Dim mIndex As Integer
            mIndex = mListBox.SelectedIndex

            mSortRecords(0) = Firebird.SelectSQL("SELECT rOrder FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex))
            mSortRecords(1) = Firebird.SelectSQL("SELECT rOrder FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex + 1))
            ExecuteSQL("UPDATE Callendar SET rOrder = " & mSortRecords(1) & " WHERE rID = " & mDayRecords(mDish, mIndex), "")
            ExecuteSQL("UPDATE Callendar SET rOrder = " & mSortRecords(0) & " WHERE rID = " & mDayRecords(mDish, mIndex + 1), "")
            mTemp1 = mListBox.Items(mIndex).ToString()
            mTemp2 = mListBox.Items(mIndex + 1).ToString()
            mListBox.Items(mIndex) = mTemp2
            mListBox.Items(mIndex + 1) = mTemp1

            mTemp1 = mDayRecords(mDish, mIndex)
            mDayRecords(mDish, mIndex) = mDayRecords(mDish, mIndex + 1)
            mDayRecords(mDish, mIndex + 1) = mTemp1

            mListBox.SelectedIndex = mIndex + 1
        End If
    End Sub

    ''' <summary>
    ''' Opens FAddCallendar filled with the selected row's rID, its stored date, the dish option and
    ''' the recipe name. ShowDialog blocks until that form closes.
    ''' </summary>
    Public Sub EditItem(ByVal mListBox As ListBox, ByVal mDish As Integer)
        If mListBox.SelectedIndex > -1 Then
            Dim mIndex As Integer
            Dim mDate As Date
            mIndex = mListBox.SelectedIndex
            mDate = eIntegerToDate(CInt(Firebird.SelectSQL("SELECT rDate FROM Callendar WHERE rID = " & mDayRecords(mDish, mIndex))))

            With FAddCallendar
                .Text_ID.Text = mDayRecords(mDish, mIndex)
                .Date_Datum.Value = mDate
                Select Case mDish
                    Case 1 : .RadioButton_Obed.Checked = True
                    Case 2 : .RadioButton_Vecere.Checked = True
                    Case Else : .RadioButton_Snidane.Checked = True
                End Select
                .ListBox_Recipes.Items.Clear()
                .ListBox_Recipes.Items.Add(mListBox.Items(mIndex))
                .ShowDialog()
            End With

            ' The refresh runs after every close of the dialog, whatever the user did there, so a
            ' changed date or dish shows up at once.
            GetLoadBoldDay()
            RefreshDayMenu(MonthCalendar1.SelectionRange.Start)
        End If
    End Sub

    ''' <summary>
    ''' Moves the calendar to weekday mDayItem of the displayed week, where 0 is Monday. For
    ''' example, with a Thursday selected and mDayItem 1, it moves to that week's Tuesday.
    ''' </summary>
    Public Sub ShowItem(ByVal mDayItem As Integer)

        Dim mDayInSelectedWeek As Date
        Dim mDate As Date = MonthCalendar1.SelectionRange.Start
        Dim mDay As Integer
        'Days from start of week
        Select Case mDate.DayOfWeek
            Case DayOfWeek.Monday
                mDay = 0
            Case DayOfWeek.Tuesday
                mDay = -1
            Case DayOfWeek.Wednesday
                mDay = -2
            Case DayOfWeek.Thursday
                mDay = -3
            Case DayOfWeek.Friday
                mDay = -4
            Case DayOfWeek.Saturday
                mDay = -5
            Case Else
                mDay = -6
        End Select
        mDayInSelectedWeek = DateAdd(DateInterval.Day, mDay, mDate.Date)
        mDayInSelectedWeek = DateAdd(DateInterval.Day, mDayItem, mDayInSelectedWeek.Date)

        ' SetDate raises DateChanged while the week tab is still active, which hits the mLastDate
        ' cache. Switching to tab 0 then loads the chosen day through SelectedIndexChanged.
        MonthCalendar1.SetDate(mDayInSelectedWeek)
        TabControl1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Deletes every Callendar row for one weekday and one dish, not a single recipe. The dish is
    ''' found from the prefix of the selected week line.
    ''' </summary>
    Public Sub DeleteItemDay(ByVal mListBox As ListBox, ByVal mDayItem As Integer)

        Dim mDayInSelectedWeek As Date
        Dim mDate As Date = MonthCalendar1.SelectionRange.Start
        Dim mDay As Integer
        'Days from start of week
        Select Case mDate.DayOfWeek
            Case DayOfWeek.Monday
                mDay = 0
            Case DayOfWeek.Tuesday
                mDay = -1
            Case DayOfWeek.Wednesday
                mDay = -2
            Case DayOfWeek.Thursday
                mDay = -3
            Case DayOfWeek.Friday
                mDay = -4
            Case DayOfWeek.Saturday
                mDay = -5
            Case Else
                mDay = -6
        End Select
        mDayInSelectedWeek = DateAdd(DateInterval.Day, mDay, mDate.Date)
        mDayInSelectedWeek = DateAdd(DateInterval.Day, mDayItem, mDayInSelectedWeek.Date)

        Dim mIndex, mItemIndex As Integer

        If mListBox.SelectedIndex > -1 Then
            If MsgBox(Lng("CAL00028") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("CAL00018")) = MsgBoxResult.Yes Then
                mIndex = mListBox.SelectedIndex
                ' When no prefix matches, mItemIndex stays 10, so the delete targets rDish = 10
                ' instead of dish 0, 1 or 2.
                mItemIndex = 10
                ' RefreshWeekMenu writes its prefixes in capitals, and LCase makes them match
                ' here. For example, "SNÍDANĚ: x" gives the 8 characters "snídaně:" and dish 0.
                If LCase(Strings.Left(mListBox.Items(mIndex), 8)) = "snídaně:" Then
                    mItemIndex = 0
                ElseIf LCase(Strings.Left(mListBox.Items(mIndex), 5)) = "oběd:" Then
                    mItemIndex = 1
                ElseIf LCase(Strings.Left(mListBox.Items(mIndex), 7)) = "večeře:" Then
                    mItemIndex = 2
                End If

                ExecuteSQL("DELETE FROM Callendar WHERE rDate = " & SaveField(mDayInSelectedWeek, 3) & " AND rDish = " & mItemIndex, "")

                mListBox.Items.RemoveAt(mIndex)

                GetLoadBoldDay()
                ' The week has not changed, so the cache is cleared to force RefreshWeekMenu to
                ' query again.
                mLastDate = Nothing
                RefreshWeekMenu(MonthCalendar1.SelectionRange.Start)
            End If
        End If

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'Obed Move Up
        MoveUp(List_Obed, 1)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Vecere Move Up
        MoveUp(List_Vecere, 2)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        'Snidane Move Down
        MoveDown(List_snidane, 0)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        'Obed Move Down
        MoveDown(List_Obed, 1)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Vecere Move Down
        MoveDown(List_Vecere, 2)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        'Snidane Move Edit
        EditItem(List_snidane, 0)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        'Obed Move Edit
        EditItem(List_Obed, 1)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        'Vecere Move Edit
        EditItem(List_Vecere, 2)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ShowItem(0)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowItem(1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ShowItem(2)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ShowItem(3)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ShowItem(4)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ShowItem(5)
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ShowItem(6)
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        DeleteItemDay(List_Po, 0)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        DeleteItemDay(List_Ut, 1)
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        DeleteItemDay(List_St, 2)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        DeleteItemDay(List_Ct, 3)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        DeleteItemDay(List_Pa, 4)
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        DeleteItemDay(List_So, 5)
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        DeleteItemDay(List_Ne, 6)
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        'Forward button
        Dim mDate As Date = MonthCalendar1.SelectionRange.Start
        ' Forward moves to the nearest later planned date, which comes first under ascending
        ' order. With no later date the selection stays put. SetDate raises DateChanged, which
        ' refreshes the active view.
        Dim mText As String = Firebird.SelectSQL("SELECT rDate FROM Callendar WHERE rDate > " & SaveField(mDate, 3) & " ORDER BY rDate ASC")
        If mText <> "" Then
            mDate = eIntegerToDate(CInt(mText))
            MonthCalendar1.SetDate(mDate)
        End If
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        'Backward button
        Dim mDate As Date = MonthCalendar1.SelectionRange.Start
        ' Backward works the same way, using descending order to reach the nearest earlier planned
        ' date.
        Dim mText As String = Firebird.SelectSQL("SELECT rDate FROM Callendar WHERE rDate < " & SaveField(mDate, 3) & " ORDER BY rDate DESC")
        If mText <> "" Then
            mDate = eIntegerToDate(CInt(mText))
            MonthCalendar1.SetDate(mDate)
        End If
    End Sub

    'Print week from callendar
    Private Sub Button_PrintWeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_PrintWeek.Click
        Dim mIndex As Integer
        ' Preview slot 5 is the week layout and slot 6 the day layout. Both are built from the
        ' CashCallendarRecipes data that the last refresh left behind.
        If TabControl1.SelectedIndex = 1 Then
            'View week menu
            mIndex = 5
        Else
            'View recipe
            mIndex = 6
        End If

        Call GlobalProcedurs.RecipePreviewHtm("", mIndex)
        ' The generated HTML for the chosen slot is shown in FPrint, which opens modally.
        FPrint.WebBrowser.DocumentText = Main.PreviewHtml(mIndex)
        FPrint.ShowDialog()
    End Sub

    Private Sub Button_AddShoppingList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddShoppingList.Click
        Dim mDate As Date = MonthCalendar1.SelectionRange.Start, mArrySearch() As String
        'Select search month
        If TabControl1.SelectedIndex = 1 Then
            'View week menu
            Dim mDay As Integer
            Dim mDateTemp As Date
            Dim mDateFrom As Date, mDateTo As Date
            Dim mSQL() As String

            ' The same Monday offset as RefreshWeekMenu, so the shopping range matches the week
            ' shown.
            Select Case mDate.DayOfWeek
                Case DayOfWeek.Monday
                    mDay = 0
                Case DayOfWeek.Tuesday
                    mDay = -1
                Case DayOfWeek.Wednesday
                    mDay = -2
                Case DayOfWeek.Thursday
                    mDay = -3
                Case DayOfWeek.Friday
                    mDay = -4
                Case DayOfWeek.Saturday
                    mDay = -5
                Case Else
                    mDay = -6
            End Select
            mDateFrom = DateAdd(DateInterval.Day, mDay, mDate)

            mDateTemp = DateAdd(DateInterval.Day, 6, mDateFrom)
            mDateTo = mDateTemp

            ReDim mSQL(4)
            ' Collects the recipe id (rParentID) of every planned row. A recipe planned several
            ' times appears several times in the array.
            mSQL(0) = "SELECT rParentID FROM Callendar WHERE rDate > "
            mSQL(1) = eDateToInteger(mDateFrom) - 1
            mSQL(2) = " AND rDate < "
            mSQL(3) = eDateToInteger(mDateTo) + 1
            mSQL(4) = " ORDER BY rDate ASC, rDish ASC, rOrder ASC"

            mArrySearch = Firebird.SelectSQLArray(Join(mSQL, ""))
        Else
            'View recipe
            mArrySearch = Firebird.SelectSQLArray("SELECT rParentID FROM Callendar WHERE rDate = " & eDateToInteger(mDate) & " ORDER BY rDish ASC, rOrder ASC")
        End If
        Call GlobalProcedurs.mAddRecipesToShoppingList(mArrySearch, True)
    End Sub

    Private Sub Button_AddGoogleCallendar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddGoogleCallendar.Click
        ' Builds an all-day event from the selected date to the following day, both formatted as
        ' yyyyMMdd. The event details come from the three dish lists of the day view.
        Dim mDate1 As Date = MonthCalendar1.SelectionRange.Start, mDate2 As Date
        mDate2 = DateAdd(DateInterval.Day, 1, mDate1)
        Dim mD1 As String = Format(mDate1, "yyyyMMdd"), mD2 As String = Format(mDate2, "yyyyMMdd"), mText As String = ""
        Dim I As Integer

        'Snidane
        If List_snidane.Items.Count > 0 Then
            ' Each non-empty dish gets its Lng heading, one recipe per line, and a blank line
            ' after the group.
            mText &= Lng("CAL00004") & ":" & vbCrLf
            For I = 0 To List_snidane.Items.Count - 1
                mText &= List_snidane.Items.Item(I) & vbCrLf
            Next I
            mText &= vbCrLf
        End If

        'Obed
        If List_Obed.Items.Count > 0 Then
            mText &= Lng("CAL00005") & ":" & vbCrLf
            For I = 0 To List_Obed.Items.Count - 1
                mText &= List_Obed.Items.Item(I) & vbCrLf
            Next I
            mText &= vbCrLf
        End If

        'Vecere
        If List_Vecere.Items.Count > 0 Then
            mText &= Lng("CAL00006") & ":" & vbCrLf
            For I = 0 To List_Vecere.Items.Count - 1
                mText &= List_Vecere.Items.Item(I) & vbCrLf
            Next I
            mText &= vbCrLf
        End If

        ' The final double line break is removed. If all three lists are empty the text stays
        ' empty and nothing opens.
        mText = RemoveLastSeparator(mText, vbCrLf & vbCrLf)
        If mText <> "" Then
            FMain.FFTools.Visible = False
            ' Opens the Google Calendar event template page in the main window's embedded browser.
            ' Title and details pass through mGoogleConvert, then the browser tab is shown and
            ' this form closes.
            FMain.FHtmW.Navigate("http://www.google.com/calendar/event?action=TEMPLATE&text=" & mGoogleConvert(Lng("CAL00038")) & "&dates=" & mD1 & "/" & mD2 & "&details=" & mGoogleConvert(mText) & "&location=&trp=false&sprop=&sprop=name:")
            FMain.FTabsMain.SelectedIndex = 1
            Me.Close()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Move-up for the List_Vecere dish (2).
        MoveUp(List_Vecere, 2)
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        ' Move-down for the List_Vecere dish (2).
        MoveDown(List_Vecere, 2)
    End Sub

End Class

Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Partial Module Functions
    ''' <summary>
    ''' Converts stored database values to displayed text and back, builds SQL search conditions and
    ''' counts from short keywords, and reads which row or cell of a grid is selected. Most
    ''' converters query through SelectSQL or SelectSQLArrayExpanded and pass stored names through
    ''' Lng, so a name is matched or shown in its translated form rather than as stored. Several
    ''' functions check Err after their work, report a set error through ShowError with their own
    ''' code, clear it, and still return what they built. mIndexCellGrid writes the shared
    ''' Main.mGridRowIndex, so callers read that field only after it returns True.
    ''' </summary>
    Function HtmlPolozka2(ByVal Polozka As String) As String
        Dim mVypocet As String = ""
        Dim mJmenovatel As String
        Dim mCitatel As String
        Dim mWhere As String = ""
        Err.Clear()
        ' After a "COUNT_" prefix, the remaining text is the WHERE condition. "rorigin = 0" and
        ' "rorigin = 1" are matched in any letter case and mapped to owner tests; any other text
        ' is used as it stands, so "COUNT_rRating = 5" runs "SELECT count(rID) FROM recipe WHERE
        ' rRating = 5".
        If UCase(Left(Polozka, 6)) = "COUNT_" Then
            Select Case LCase(Right(Polozka, Len(Polozka) - 6))
                Case "rorigin = 0" : mWhere = "rOwner_ID = '" & Main.App.Ekucharka_ID & "'"
                ' In SQL, rOwner_ID <> value is not true for a NULL owner, so the IS NULL test is
                ' what includes recipes that have no owner.
                Case "rorigin = 1" : mWhere = "rOwner_ID <> '" & Main.App.Ekucharka_ID & "' OR rOwner_ID IS NULL"
                Case Else : mWhere = Right(Polozka, Len(Polozka) - 6)
            End Select
            mVypocet = SelectSQL("SELECT count(rID) FROM recipe WHERE " & mWhere)
        ElseIf UCase(Left(Polozka, 8)) = "PERCENT_" Then
            Select Case LCase(Right(Polozka, Len(Polozka) - 8))
                Case "rorigin = 0" : mWhere = "rOwner_ID = '" & Main.App.Ekucharka_ID & "'"
                Case "rorigin = 1" : mWhere = "rOwner_ID <> '" & Main.App.Ekucharka_ID & "' OR rOwner_ID IS NULL"
                Case Else : mWhere = Right(Polozka, Len(Polozka) - 8)
            End Select
            ' The percentage is 100 / total * matching, rounded by CInt. With 8 recipes and 3
            ' matching, 12.5 * 3 = 37.5, and CInt rounds half to even, giving "38".
            mJmenovatel = SelectSQL("SELECT count(rID) FROM recipe")
            mCitatel = SelectSQL("SELECT count(rID) FROM recipe WHERE " & mWhere)
            ' A total of "0" would divide by zero, so that case returns 0 directly.
            If mJmenovatel <> "0" Then
                mVypocet = CInt(100 / CInt(mJmenovatel) * CInt(mCitatel))
            Else
                mVypocet = 0
            End If
        ElseIf UCase(Polozka) = "COUNT" Then
            mVypocet = SelectSQL("SELECT count(rID) FROM recipe")
        ElseIf UCase(Polozka) = "COUNTRECIPEPACK" Then
            mVypocet = SelectSQL("SELECT Count(*) FROM DownloadedPacks")
        End If
        If Err.Number <> 0 Then
            ShowError(Lng("ERR00007"), "ERFU94066", Err.Description, CStr(Err.LastDllError), CStr(Err.Number))
            Err.Clear()
        End If
        Return mVypocet
    End Function
#Region "Převody vnitřních hodnot databáze na zobrazované hodnoty"
    ''' <summary>
    ''' Works in both directions. A numeric argument is treated as a category ID and returns the
    ''' translated name, or "" when the row has no name. Any other text is compared with every
    ''' translated name in rID order, and the first match returns its ID as text. No match returns
    ''' "".
    ''' </summary>
    Function TypKategorie(ByVal Typs As String) As String
        Dim Hodnota As String
        Dim mData(,) As String
        Dim mCount As Long
        Dim mTypKategorie As String = ""
        Err.Clear()
        If IsNumeric(Typs) Then
            mTypKategorie = ""
            mTypKategorie = ""
            Hodnota = SelectSQL("Select rCategory FROM Category WHERE rID = " & Typs)
            If Hodnota <> "" Then
                mTypKategorie = Lng(Hodnota)
            End If
        Else
            mData = SelectSQLArrayExpanded("SELECT rID, rCategory FROM Category Order BY rID")
            For mCount = 0 To UBound(mData, 2)
                If Typs = Lng(mData(1, mCount)) Then
                    mTypKategorie = mData(0, mCount)
                    Exit For
                End If
            Next mCount
        End If
        If Err.Number <> 0 Then
            ShowError(Lng("ERR00006"), "ERFU66147", Err.Description, CStr(Err.LastDllError), CStr(Err.Number))
            Err.Clear()
        End If
        Return mTypKategorie
    End Function
    ''' <summary>
    ''' Digits "1" to "5" become that many stars, and stars become digits. Any other numeric text,
    ''' such as "0", "6" or " 3", gets the translated no-rating text. Any other non-numeric text
    ''' becomes "0".
    ''' </summary>
    Function HodnoceniKonverze(ByVal CisloText As String) As String
        Dim Hodnota As String = ""
        If IsNumeric(CisloText) Then
            Select Case CisloText
                Case "1" : Hodnota = "*"
                Case "2" : Hodnota = "**"
                Case "3" : Hodnota = "***"
                Case "4" : Hodnota = "****"
                Case "5" : Hodnota = "*****"
                Case Else : Hodnota = Lng("RAT00000")
            End Select
        Else
            Select Case CisloText
                Case "*" : Hodnota = "1"
                Case "**" : Hodnota = "2"
                Case "***" : Hodnota = "3"
                Case "****" : Hodnota = "4"
                Case "*****" : Hodnota = "5"
                Case Else : Hodnota = "0"
            End Select
        End If
        If Err.Number <> 0 Then
            ShowError(Lng("ERR00006"), "ERFU54208", Err.Description, CStr(Err.LastDllError), CStr(Err.Number))
            Err.Clear()
        End If
        Return Hodnota
    End Function
    ''' <summary>
    ''' The day number is counted so that 2 is 1.1.1900, and 3 is the day after that. The date
    ''' literal and the returned text both follow the current culture's date format. eDateToInteger
    ''' is the exact inverse: 1.1.1900 gives 0 + 2 = 2.
    ''' </summary>
    Function eIntegerToDate(ByVal Hodnota As Int32) As String
        Dim mVracenaHodnota As String
        mVracenaHodnota = DateAdd(DateInterval.Day, Hodnota - 2, CDate("1.1.1900"))
        Return mVracenaHodnota
    End Function
    Function eDateToInteger(ByVal Hodnota As Date) As Int32
        Dim mVracenaHodnota As Int32
        mVracenaHodnota = CInt(CStr(DateDiff(DateInterval.Day, CDate("1.1.1900"), Hodnota) + 2))
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' 0 and every number other than 1 to 3 give "" unless Show0 asks for the zero-difficulty text.
    ''' </summary>
    Function eDificultyToStr(ByVal mDificulty As Int32, Optional ByVal Show0 As Boolean = False) As String
        Dim mVracenaHodnota As String = ""
        Select Case mDificulty
            Case 1 : mVracenaHodnota = Lng("DIF00001")
            Case 2 : mVracenaHodnota = Lng("DIF00002")
            Case 3 : mVracenaHodnota = Lng("DIF00003")
            Case Else : If Show0 Then mVracenaHodnota = Lng("DIF00000")
        End Select
        Return mVracenaHodnota
    End Function
    Function eBolToInt(ByVal Hodnota As Boolean) As Int32
        Dim mVracenaHodnota As Int32
        If Hodnota = True Then
            mVracenaHodnota = 1
        Else
            mVracenaHodnota = 0
        End If
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' Only 1 maps to True, so the Visual Basic value of True, -1, comes back as False. eBolToInt
    ''' writes True as 1, which keeps the two functions consistent.
    ''' </summary>
    Function eIntToBol(ByVal Hodnota As Int32) As Boolean
        Dim mVracenaHodnota As Boolean
        If Hodnota = 1 Then
            mVracenaHodnota = True
        Else
            mVracenaHodnota = False
        End If
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' Drops trailing zeros and then one decimal separator: "12,500" becomes "12,5", "3,00" becomes
    ''' "3" and ",0" becomes "". The separator test comes first so that a whole number such as "100"
    ''' keeps its zeros.
    ''' </summary>
    Function eRemoveDecimal(ByVal mValue As String) As String
        If InStr(mValue, ",") > 0 Or InStr(mValue, ".") > 0 Then
            Do While Right(mValue, 1) = "0" Or Right(mValue, 1) = "," Or Right(mValue, 1) = "."
                If Right(mValue, 1) = "," Or Right(mValue, 1) = "." Then
                    mValue = Left(mValue, Len(mValue) - 1)
                    Exit Do
                End If
                mValue = Left(mValue, Len(mValue) - 1)
            Loop
        End If
        Return mValue
    End Function
#End Region
#Region "Převody textových hodnot na databázové hodnoty"
    Function eIDToCategory(ByVal mCategory_ID As Int32) As String
        Dim mCategory As String = ""
        mCategory = Lng(SelectSQL("SELECT A.rCategory FROM Category A WHERE A.rId=" & mCategory_ID))
        Return mCategory
    End Function
    ''' <summary>
    ''' An ID that is not numeric returns "" and runs no query.
    ''' </summary>
    Function eIDToSubCategory(ByVal mSubCategory_ID As String) As String
        Dim mSubCategory As String = ""
        If IsNumeric(mSubCategory_ID) Then
            mSubCategory = Lng(SelectSQL("SELECT A.rCaption FROM SubCategory A WHERE A.rId=" & mSubCategory_ID))
        End If
        Return mSubCategory
    End Function
    Function eCategoryToID(ByVal mCategoryName As String) As String
        Dim mVracenaHodnota As String = ""
        Dim mData(,) As String
        Dim mData2() As String
        Dim mCount As Integer
        Dim mSeparatorZjisten As Boolean = False
        ' A name wrapped in three em dashes on each side names a parent category. After the dashes
        ' are stripped and the name is found, the result is the comma-separated IDs of its
        ' children. For example, if Soups has ID 4 with children 7 and 9, the result is "7, 9".
        If Left(mCategoryName, 3) = "———" Then
            mCategoryName = RemoveLastSeparator(Right(mCategoryName, Len(mCategoryName) - 3), "———")
            mSeparatorZjisten = True
        End If
        ' Names are compared case-insensitively against their translations, in rPositions order,
        ' and the first match wins.
        mData = SelectSQLArrayExpanded("SELECT A.rID, A.rCategory FROM Category A ORDER BY A.rPositions ASC")
        For mCount = 0 To UBound(mData, 2)
            If UCase(mCategoryName) = UCase(Lng(mData(1, mCount))) Then
                mVracenaHodnota = mData(0, mCount)
                Exit For
            End If
        Next mCount
        If mSeparatorZjisten And mVracenaHodnota <> "" Then
            mData2 = SelectSQLArray("SELECT rID FROM Category WHERE rParent_ID = " & mVracenaHodnota)
            mVracenaHodnota = ""
            For mCount = 0 To UBound(mData2)
                mVracenaHodnota = mVracenaHodnota & mData2(mCount) & ", "
            Next mCount
            mVracenaHodnota = RemoveLastSeparator(mVracenaHodnota, ", ")
        End If
        ' Any empty result, whether from no match or no child IDs, comes back as "999".
        If mVracenaHodnota = "" Then mVracenaHodnota = "999"
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' With mOutputCodeAndName the result is "code - name". When both parts are empty, what remains
    ''' is " - ", which Trim reduces to "-", and that is then cleared to "".
    ''' </summary>
    Function eIDToCountry(ByVal mCountry_ID As Int32, ByVal mOutputCodeAndName As Boolean) As String
        Dim mCountry As String = ""
        Dim mData(,) As String
        If mOutputCodeAndName = True Then
            mData = SelectSQLArrayExpanded("SELECT A.rCode, A.rName FROM Countries A WHERE A.rId=" & mCountry_ID)
            If UBound(mData, 2) >= 0 Then mCountry = mData(0, 0) & " - " & Lng(mData(1, 0))
            If Trim(mCountry) = "-" Then mCountry = ""
        Else
            mCountry = Lng(SelectSQL("SELECT A.rName FROM Countries A WHERE A.rId=" & mCountry_ID))
        End If
        Return mCountry
    End Function
    ''' <summary>
    ''' Only the first two characters are looked up, with quotes doubled, so text shaped like
    ''' eIDToCountry's "code - name" output resolves by its code. An empty or non-numeric result
    ''' gives 0.
    ''' </summary>
    Function eCountryToID(ByVal mCountryCode As String) As Int32
        Dim mVracenaHodnota As Integer = 0
        Dim mCisloText As String
        mCisloText = SelectSQL("SELECT A.rID FROM Countries A WHERE A.rCode = '" & Replace(Left(mCountryCode, 2), "'", "''") & "'")
        If mCisloText <> "" And IsNumeric(mCisloText) Then mVracenaHodnota = mCisloText
        Return mVracenaHodnota
    End Function
#End Region
    ''' <summary>
    ''' Prepends mDoplnText until the text reaches mPocet characters: ("7", "0", 3) gives "007". A
    ''' pad longer than one character can overshoot: ("7", "ab", 4) gives "abab7".
    ''' </summary>
    Function DoplnZnak(ByVal mText As String, ByVal mDoplnText As String, ByVal mPocet As Integer) As String
        Dim mVracenaHodnota As String = mText
        Do While Len(mVracenaHodnota) < mPocet
            mVracenaHodnota = mDoplnText & mVracenaHodnota
        Loop
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' Removes one trailing occurrence only: "a, b, " with ", " gives "a, b". Text that does not
    ''' end with Odstranit is returned unchanged.
    ''' </summary>
    Function RightDel(ByVal Retezec As String, ByVal Odstranit As String) As String
        If Right(Retezec, Len(Odstranit)) = Odstranit Then
            RightDel = Left(Retezec, Len(Retezec) - Len(Odstranit))
        Else
            RightDel = Retezec
        End If
    End Function
    ''' <summary>
    ''' Turns search text into one SQL condition per space-separated term. ArrYear keeps, for each
    ''' term, its text (row 0), its start mode (row 1), its end mode (row 2) and its joiner (row 3).
    ''' For example, "rice -salt" on rName gives Upper(rName) LIKE Upper('%rice%') AND Upper(rName)
    ''' NOT LIKE Upper('%salt%').
    ''' </summary>
    Function SplitSearch(ByVal Retezec_ As String, ByVal Polozka_ As String, ByVal mZakazaneSuroviny_ As Boolean) As String
        Dim mNovyString As Boolean = True
        Dim Vysledek, Ret2 As String
        Dim ArrYear(,) As String = New String(3, 0) {}
        Dim LenCount As Long
        Dim KonecF As Boolean = False
        ' Both sides are wrapped in Upper, so every comparison ignores letter case.
        Polozka_ = "Upper(" & Polozka_ & ")"
        Vysledek = ""
        LenCount = 0
        ReDim ArrYear(3, 0)
        Dim count As Double
        For count = 1 To Len(Retezec_)
            Ret2 = Mid(Retezec_, count, 1)
            Select Case Ret2
                ' Text between quotes is kept as it is, including spaces and the signs ? + - *,
                ' and is matched exactly. '"rice"' gives LIKE Upper('rice').
                Case "" & Chr(34)
                    ' uvozovky - vyhledava se přesně retězec.
                    ' - pokud není nastavena proměnná mNovyString, pak se nově nastavi koncova hodnota LIKE na "="
                    ' - pokud je proměnná mNovyString nastavena, pak se pouze vyhodí tento znak.
                    '   Toto je kvůli situaci "Two ""rice"" on a plate"
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        mNovyString = False
                    End If
                    If KonecF Then
                        ' pokud je první znak tohoto dotazu, pak nastavit, že další znaky budou hledány
                        KonecF = False
                    Else
                        ' pokud je až další tento znak v dotazu, pak se hledá obsah mezi těmito znaky
                        KonecF = True
                        ArrYear(1, LenCount) = "="
                        ArrYear(2, LenCount) = "="
                    End If
                ' A term that starts with "?" is joined to the next term with OR instead of AND,
                ' so "?rice salt" matches either word.
                Case "?"
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        ArrYear(1, LenCount) = ""
                        ArrYear(2, LenCount) = ""
                        ArrYear(3, LenCount) = "?"
                        mNovyString = False
                    ElseIf KonecF Then
                        ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    End If
                ' A leading "+" only starts a term, so "+rice" behaves like "rice".
                Case "+"
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        ArrYear(1, LenCount) = ""
                        ArrYear(2, LenCount) = ""
                        ArrYear(3, LenCount) = ""
                        mNovyString = False
                    ElseIf KonecF Then
                        ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    End If
                ' A leading "-" makes the term a NOT LIKE '%...%' condition.
                Case "-"
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        ArrYear(1, LenCount) = "-"
                        ArrYear(2, LenCount) = "-"
                        ArrYear(3, LenCount) = ""
                        mNovyString = False
                    ElseIf KonecF Then
                        ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    End If
                Case "*"
                    ' hvezdicka - nahrazuje libovolne nasledujici znaky (0,n)
                    ' nastaveni poradove hvezdicky - LIKE%
                    ' - pokud v předchozí iterace je uložena koncová hodnota "*" pak se na konci Like nahradí znakem "*".
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        mNovyString = False
                        ArrYear(1, LenCount) = "*"
                        ArrYear(2, LenCount) = "o"
                    ElseIf KonecF Then
                        ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    Else
                        ' pokud je v předchozí iteraci v LIKE závěr zahrnut znak "o", pak se jedná o "hvězda pak",
                        ' pokud není pak se jedná o "hvězda".
                        If ArrYear(2, LenCount) = "o" Then
                            ArrYear(1, LenCount) = "*"
                        Else
                            ArrYear(1, LenCount) = "="
                        End If
                        ArrYear(2, LenCount) = "*"
                    End If
                ' Spaces outside quotes close the current term. Repeated or trailing spaces open
                ' no new row, because a row is added only when the next term's first character
                ' arrives.
                Case " "
                    ' mezera - určuje konec hledání následujícího celého slova
                    If KonecF Then
                        ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    ElseIf Not mNovyString Then
                        mNovyString = True
                        LenCount = LenCount + 1
                    End If
                Case Else
                    If mNovyString Then
                        ReDim Preserve ArrYear(3, LenCount)
                        mNovyString = False
                    End If
                    ArrYear(0, LenCount) = ArrYear(0, LenCount) & Ret2
                    ' A term with no prefix defaults to contains, that is '%text%'.
                    If ArrYear(1, LenCount) = "" Then ArrYear(1, LenCount) = "*"
                    If ArrYear(2, LenCount) = "" Then ArrYear(2, LenCount) = "*"
            End Select
        Next count

        ' Empty input still produces one row, giving Upper(field) LIKE Upper('').
        For LenCount = 0 To UBound(ArrYear, 2)
            Vysledek = Vysledek & Polozka_
            Select Case ArrYear(1, LenCount)
                Case "*"
                    Vysledek = Vysledek & " LIKE Upper('%"
                Case "-"
                    Vysledek = Vysledek & " NOT LIKE Upper('%"
                Case Else
                    Vysledek = Vysledek & " LIKE Upper('"
            End Select
            ' Single quotes in a term are doubled so that they stay inside the SQL string literal.
            Vysledek = Vysledek & Replace(ArrYear(0, LenCount), "'", "''")
            Select Case ArrYear(2, LenCount)
                Case "*"
                    Vysledek = Vysledek & "%')"
                Case "-"
                    Vysledek = Vysledek & "%')"
                Case Else
                    Vysledek = Vysledek & "')"
            End Select
            ' mZakazaneSuroviny_ joins every term with OR. Otherwise only a term that started with
            ' "?" uses OR.
            If LenCount < UBound(ArrYear, 2) Then
                If mZakazaneSuroviny_ Then
                    Vysledek = Vysledek & " OR "
                Else
                    Select Case ArrYear(3, LenCount)
                        Case "?"
                            Vysledek = Vysledek & " OR "
                        Case Else
                            Vysledek = Vysledek & " AND "
                    End Select
                End If
            End If
        Next LenCount

        SplitSearch = Vysledek

    End Function
    Function KontrolaAktualizace(ByVal Verze As String) As String
        Dim mVracenaHodnota As String = "aaa"
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' A path ending in "\" has no file name and gets Null.gif. An existing file is returned as
    ''' given, and any other path gets ErrorPicture.jpg.
    ''' </summary>
    Function mValidPicture(ByVal mPicture As String) As String
        Dim mVracenaHodnota As String = Main.App.Path & "\Null.gif"
        If Right(mPicture, 1) <> "\" Then
            If Dir(mPicture, FileAttribute.Normal) <> "" Then
                mVracenaHodnota = mPicture
            Else
                mVracenaHodnota = Main.App.Path & "\ErrorPicture.jpg"
            End If
        End If
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' Returns the same checkbox, typed as Object because the function declares no return type.
    ''' </summary>
    Function FCheckUncheck(ByVal mCheckBox As System.Windows.Forms.CheckBox, ByVal mHodnota As Boolean)
        If mHodnota Then
            mCheckBox.CheckState = CheckState.Checked
        Else
            mCheckBox.CheckState = CheckState.Unchecked
        End If
        Return mCheckBox
    End Function
    ''' <summary>
    ''' In FullRowSelect mode only column 0 is checked, and the topmost selected row wins. Otherwise
    ''' Exit For leaves only the row loop, so each later column can overwrite the result. With cells
    ''' (0, 3) and (2, 1) selected, the result is 1. -1 means nothing is selected.
    ''' </summary>
    Function FSelectRowGrid(ByVal mGrid As System.Windows.Forms.DataGridView) As Int32
        Dim mSelectedRow As Int32 = -1
        Dim mCount As Int32
        Dim mColumn As Int32
        If mGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
            For mCount = 0 To mGrid.Rows.Count - 1
                If mGrid.Item(0, mCount).Selected = True Then
                    mSelectedRow = mCount
                    Exit For
                End If
            Next mCount
        Else
            For mColumn = 0 To mGrid.Columns.Count - 1
                For mCount = 0 To mGrid.Rows.Count - 1
                    If mGrid.Item(mColumn, mCount).Selected = True Then
                        mSelectedRow = mCount
                        Exit For
                    End If
                Next mCount
            Next mColumn
        End If
        Return mSelectedRow
    End Function

    ''' <summary>
    ''' Returns "row,column". In FullRowSelect mode the column is always reported as 2, and "-1"
    ''' means nothing is selected.
    ''' </summary>
    Function FSelectCellGrid(ByVal mGrid As System.Windows.Forms.DataGridView) As String
        Dim mSelectedCell As String = "-1"
        Dim mCount As Int32
        Dim mColumn As Integer
        If mGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
            For mCount = 0 To mGrid.Rows.Count - 1
                If mGrid.Item(0, mCount).Selected = True Then
                    mSelectedCell = mCount & "," & 2
                    Exit For
                End If
            Next mCount
        Else
            For mColumn = 0 To mGrid.Columns.Count - 1
                For mCount = 0 To mGrid.Rows.Count - 1
                    If mGrid.Item(mColumn, mCount).Selected = True Then
                        mSelectedCell = mCount & "," & mColumn
                        Exit For
                    End If
                Next mCount
            Next mColumn
        End If
        Return mSelectedCell
    End Function

    ''' <summary>
    ''' The index is reset to 0 before scanning, so after a False result it holds 0, not the
    ''' previous selection. The scan follows FSelectRowGrid's column-by-column rule.
    ''' </summary>
    Function mIndexCellGrid(ByVal mGrid As System.Windows.Forms.DataGridView) As Boolean
        Main.mGridRowIndex = 0
        Dim mVracenaHodnota As Boolean = False
        Dim mCount As Int32
        Dim mColumn As Integer
        If mGrid.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
            For mCount = 0 To mGrid.Rows.Count - 1
                If mGrid.Item(0, mCount).Selected = True Then
                    Main.mGridRowIndex = mCount
                    mVracenaHodnota = True
                    Exit For
                End If
            Next mCount
        Else
            For mColumn = 0 To mGrid.Columns.Count - 1
                For mCount = 0 To mGrid.Rows.Count - 1
                    If mGrid.Item(mColumn, mCount).Selected = True Then
                        Main.mGridRowIndex = mCount
                        mVracenaHodnota = True
                        Exit For
                    End If
                Next mCount
            Next mColumn
        End If
        Return mVracenaHodnota
    End Function
    ''' <summary>
    ''' Each ingredient i fills row i, starting at row 0. Column 5 shows image 2 for a title, image
    ''' 0 for an ingredient with no picture and image 1 for one with a picture. With Nothing, the
    ''' grid keeps only the row that RowCount = 1 leaves.
    ''' </summary>
    Function LoadIngredientsCombo(ByVal mGrid As DataGridView, ByVal mlIngredients() As Main.Ingredients, ByVal mImageList As ImageList)
        Dim mCount As Int32
        mGrid.Rows.Clear()
        mGrid.RowCount = 1
        If Not mlIngredients Is Nothing Then
            mGrid.Rows.Add(UBound(mlIngredients) + 1)
            For mCount = 0 To UBound(mlIngredients)
                mGrid.Item(0, mCount).Value = mlIngredients(mCount).id
                mGrid.Item(1, mCount).Value = mlIngredients(mCount).IsTitle
                mGrid.Item(2, mCount).Value = mlIngredients(mCount).Quantity
                mGrid.Item(3, mCount).Value = mlIngredients(mCount).Unit
                mGrid.Item(4, mCount).Value = mlIngredients(mCount).Text
                If mlIngredients(mCount).IsTitle Then
                    mGrid.Item(5, mCount).Value = mImageList.Images(2)
                Else
                    If mlIngredients(mCount).Picture = "" Then
                        mGrid.Item(5, mCount).Value = mImageList.Images(0)
                    Else
                        mGrid.Item(5, mCount).Value = mImageList.Images(1)
                    End If
                End If
                mGrid.Item(6, mCount).Value = mlIngredients(mCount).Picture
            Next mCount
        End If
        Return mGrid
    End Function
End Module

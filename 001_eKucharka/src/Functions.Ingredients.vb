' Turns free-form ingredient text into Main.Ingredients records that each hold a quantity, a unit
' and a text. eReformatIngredients drives the work. eCleanString tidies the input, and
' eSolutionIngredients breaks it into CRLF-separated lines. Each line then passes through
' SplittFraction and mUnitCorrection, and its words are sorted by IsQuantity and IsUnit. IsUnit
' and IsUnitConvert query the Units table through Firebird.SelectSQL, so parsing needs a working
' database connection. The module also holds grid and type helpers: eSetSelect fills the shared
' Main.SelectedIds array from a DataGridView, and mTypeToInt maps a .NET type to a small code.
Partial Module Functions
    ''' <summary>
    ''' The array passed ByRef is rebuilt from scratch, and the same array is also returned. Each
    ''' input line gets its own slot, and a line longer than 255 characters can take several
    ''' consecutive slots.
    ''' </summary>
    Public Function eReformatIngredients(ByVal mIngredientText As String, ByRef mIngredients() As Main.Ingredients)
        Dim i As Int32
        Dim y As Int32
        Dim yy As Long
        Dim xx() As String
        Dim mS As String
        Dim mS1() As String
        Dim a As Int32
        Dim m As Long
        Dim mHead(0 To 3) As String
        mS = eSolutionIngredients(eCleanString(mIngredientText))
        mS1 = Split(mS, vbCrLf)
        a = 0


        ' Starting with one element lets UBound work on the first pass.
        ReDim mIngredients(0 To 0)
        For y = 0 To UBound(mS1)
            If y = 0 Then
                ReDim Preserve mIngredients(0 To y)
            Else
                ReDim Preserve mIngredients(0 To UBound(mIngredients) + 1)
            End If

            i = UBound(mIngredients)
            ' Leading bullet characters are removed one at a time, with a Trim after each. For
            ' example, "* - 2 eggs" becomes "- 2 eggs" and then "2 eggs".
            While Left(mS1(y), 1) = "." Or Left(mS1(y), 1) = "*" Or Left(mS1(y), 1) = "-"
                mS1(y) = Trim(Right(mS1(y), Len(mS1(y)) - 1))
            End While


            'zjistím text jestli se nemusí přeformátovat
            mS1(y) = SplittFraction(mS1(y))
            mS1(y) = mUnitCorrection(mS1(y))
            ' Split without a delimiter splits on single spaces, so doubled spaces leave empty
            ' words in xx.
            xx = Split(mS1(y))
            m = UBound(xx)
            ' A one-word line goes whole into Text. In a two-word line, a quantity in either
            ' position is taken first, then a unit in either position; otherwise both words become
            ' Text. Every branch here jumps to the shared cleanup.
            Select Case m
                Case 0
                    mIngredients(i).Text = xx(0)
                    GoTo uložit
                Case 1
                    If IsQuantity(xx(0)) Then
                        mIngredients(i).Quantity = xx(0)
                        mIngredients(i).Text = xx(1)
                        GoTo uložit
                    ElseIf IsQuantity(xx(1)) Then
                        mIngredients(i).Quantity = xx(1)
                        mIngredients(i).Text = xx(0)
                    Else
                        If IsUnit(xx(0)) Then
                            mIngredients(i).Unit = xx(0)
                            mIngredients(i).Text = xx(1)
                        ElseIf IsUnit(xx(1)) Then
                            mIngredients(i).Unit = xx(1)
                            mIngredients(i).Text = xx(0)
                        Else
                            mIngredients(i).Text = xx(0) & " " & xx(1)
                        End If
                    End If
                    GoTo uložit
            End Select
            ' A range such as "2 - 3 dl mléka" (at least five words) keeps only the lower bound.
            ' Words from index 3 shift down by two, giving "2 dl mléka", and m is recomputed
            ' because the later branches index from it.
            If IsQuantity(xx(0)) And xx(1) = "-" And IsQuantity(xx(2)) And UBound(xx) > 3 Then
                For yy = 3 To UBound(xx)
                    xx(yy - 2) = xx(yy)
                Next
                ReDim Preserve xx(0 To UBound(xx) - 2)
                m = UBound(xx)
            End If

            ' With the quantity first, a two-word unit is tried before a one-word unit, and all
            ' remaining words are appended to Text.
            If IsQuantity(xx(0)) Then
                mIngredients(i).Quantity = xx(0)
                If IsUnit(xx(1) & " " & xx(2)) Then
                    mIngredients(i).Unit = xx(1) & " " & xx(2)
                    For yy = 3 To m
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                ElseIf IsUnit(xx(1)) Then
                    mIngredients(i).Unit = xx(1)
                    For yy = 2 To m
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                Else
                    For yy = 1 To m
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                End If
            ElseIf IsQuantity(xx(m - 1)) Then

                mIngredients(i).Quantity = xx(m - 1)
                If IsUnit(xx(m)) Then
                    mIngredients(i).Unit = xx(m)
                    For yy = 0 To m - 2
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                Else
                    mIngredients(i).Text = xx(m) & " -"
                    For yy = 0 To m - 2
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                End If
            ElseIf IsQuantity(xx(m - 2)) Then
                mIngredients(i).Quantity = xx(m - 2)
                'jestli je jednotka složená
                If IsUnit((xx(m - 1) & " " & xx(m))) Then
                    mIngredients(i).Unit = xx(m - 1) & " " & xx(m)
                    If m > 2 Then
                        For yy = 0 To m - 3
                            mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                        Next
                    End If
                    ' jestli jednotka obsahuje jen část složeného názvu
                ElseIf IsUnit((xx(m - 1))) Then
                    mIngredients(i).Unit = xx(m - 1)
                    If m > 2 Then
                        For yy = 0 To m - 3
                            mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                        Next
                        ' The word after a one-word unit belongs to the name, so it is appended
                        ' after the words that precede the quantity.
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(m)
                    End If
                Else
                    For yy = 0 To m
                        ' No unit is found, so every word except the quantity itself goes into
                        ' Text.
                        If yy <> m - 2 Then mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                End If
            Else

                ' With the quantity last, a two-word unit just before it is tried only when there
                ' are at least four words.
                If IsQuantity(xx(m)) Then
                    mIngredients(i).Quantity = xx(m)
                    If (m > 2) And IsUnit(xx(m - 2) & " " & xx(m - 1)) Then
                        mIngredients(i).Unit = xx(m - 2) & " " & xx(m - 1)
                        For yy = 0 To m - 3
                            mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                        Next
                    ElseIf IsUnit(xx(m - 1)) Then
                        mIngredients(i).Unit = xx(m - 1)
                        For yy = 0 To m - 2
                            mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                        Next
                    Else
                        For yy = 0 To m - 1
                            mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                        Next
                    End If
                Else
                    For yy = 0 To m
                        mIngredients(i).Text = mIngredients(i).Text & " " & xx(yy)
                    Next
                End If
            End If

' Every branch builds Text with a leading space, which the Trim here removes.
uložit:
            mIngredients(i).Text = eCleanString(Trim(mIngredients(i).Text))
            While Left(mIngredients(i).Text, 1) = "." Or Left(mIngredients(i).Text, 1) = "*" Or Left(mIngredients(i).Text, 1) = "-"
                mIngredients(i).Text = Trim(Right(mIngredients(i).Text, Len(mIngredients(i).Text) - 1))
            End While

            mIngredients(i).Text = AuxiliaryFunction.RemoveLastSeparator(mIngredients(i).Text, ",")
            mIngredients(i).Text = AuxiliaryFunction.RemoveLastSeparator(mIngredients(i).Text, ".")
            mIngredients(i).IsTitle = False
            ' A text ending in a colon is flagged as a heading rather than an ingredient.
            If Right(mIngredients(i).Text, 1) = ":" Then
                mIngredients(i).IsTitle = True
            End If
            mS = mIngredients(i).Text
            yy = i
            ' Long text is cut into 255-character pieces in slots i, i+1 and so on; 600 characters
            ' fill three slots with 255, 255 and 90. Only slot i keeps Quantity and Unit. The next
            ' line is appended after the last piece, because the next ReDim grows from UBound.
            If Len(mS) > 255 Then
                While mS <> ""
                    ReDim Preserve mIngredients(0 To yy)
                    mIngredients(yy).Text = Left(mS, 255)
                    mIngredients(yy).IsTitle = mIngredients(i).IsTitle
                    mIngredients(yy).Picture = mIngredients(i).Picture
                    If Len(mS) > 255 Then
                        mS = Right(mS, Len(mS) - 255)
                    Else
                        mS = ""
                    End If
                    yy = yy + 1
                End While
            End If
        Next
        Return mIngredients
    End Function
    ''' <summary>
    ''' Separates a unit stuck to the number in front of it. In "500g mouky", i stops at "g", a is
    ''' the following space (5), and IsUnit("g") yields "500 g mouky". Nothing changes when the text
    ''' does not start with a digit or when the glued word is the last word.
    ''' </summary>
    Public Function mUnitCorrection(ByVal mText As String) As String
        Dim i As Int32
        Dim a As Int32
        Dim bPrevodniJ As Boolean = False
        Dim mPrev As String
        For i = 1 To Len(mText)
            If Not IsNumeric(Mid$(mText, i, 1)) Then
                bPrevodniJ = True
                Exit For
            End If
        Next
        If bPrevodniJ = True And i <> Len(mText) Then

            a = InStr(i, mText, " ")
            If a > i And a > 0 Then

                mPrev = Mid$(mText, i, a - i)
                If Not Trim(mPrev) = "" And i > 1 Then
                    If IsUnit(mPrev) Then
                        mText = Left(mText, i - 1) & " " & mPrev & " " & Right(mText, Len(mText) - a)
                    End If
                End If
            End If
        End If
        Return mText
    End Function
    ''' <summary>
    ''' Normalises raw text into trimmed lines joined by CRLF. Text with fewer CRLFs than one per 50
    ''' characters counts as continuous; for example, 200 characters with one CRLF gives 1 &lt; 4.
    ''' Such text is split on the first separator from the list that appears within the first 49
    ''' characters, and if none does, it is left as one line.
    ''' </summary>
    Public Function eSolutionIngredients(ByVal String_ As String)
        Dim i As Int32
        Dim mI As String
        Dim j As Double
        Dim x() As String
        Dim xL() As String
        Dim xSeparator(0 To 4) As String
        xSeparator(0) = vbLf
        xSeparator(1) = ","
        xSeparator(2) = ";"
        xSeparator(3) = "  "
        xSeparator(4) = "|"
        mI = String_

        ' jestliže žádny nálezný znak není vložen(vbcrlf) tak zjištím jestli je to souvislý text
        If mCountVbcrlf(mI) < CInt(Len(mI) / 50) Then
            'najdu řádkovležící znak
            For i = 0 To UBound(xSeparator)
                If InStr(1, mI, xSeparator(i)) <> 0 And InStr(1, mI, xSeparator(i)) < 50 Then
                    x = Split(mI, xSeparator(i))
                    mI = ""
                    For j = 0 To UBound(x)
                        'kontrola jestli následující řádek nezačína číslicí.
                        If j < UBound(x) Then
                            ' A piece starting with a digit is glued back to the previous piece
                            ' with the same separator, so a decimal comma is kept: "mouka 1" and
                            ' "5 kg" rejoin as "mouka 1,5 kg". The extra j increment skips the
                            ' piece that was consumed.
                            If IsNumeric(Left(x(j + 1), 1)) And i <> 0 Then
                                mI = mI & Trim(x(j)) & xSeparator(i) & x(j + 1) & vbCrLf
                                j = j + 1
                            Else
                                mI = mI & Trim(x(j)) & vbCrLf
                            End If
                        Else
                            mI = mI & Trim(x(j)) & vbCrLf
                        End If
                    Next
                    If Right(mI, 2) = vbCrLf Then
                        mI = Left(mI, Len(mI) - 2)
                    End If
                    Exit For
                End If
            Next
        Else
            ' When the text already has enough line breaks, blank lines are dropped and each line
            ' is trimmed.
            x = Split(mI, vbCrLf)
            mI = ""
            For j = 0 To UBound(x)
                If Not x(j) = "" Then
                    mI = mI & Trim(x(j)) & vbCrLf
                End If
            Next
            If Right(mI, 2) = vbCrLf Then
                mI = Left(mI, Len(mI) - 2)
            End If
        End If

        x = Split(mI, vbCrLf)
        mI = ""
        For j = 0 To UBound(x)
            xL = Split(x(j), " ")
            'zjištuje jestli je první řádek titulek
            If UBound(xL) > 0 Then
                If Right(xL(0), 1) = ":" Then
                    mI = mI & xL(0) & vbCrLf
                    x(j) = ""
                    For i = 1 To UBound(xL)
                        x(j) = x(j) & xL(i) & " "
                    Next
                    x(j) = Trim(x(j))
                End If
            End If
            ' Stray CR and LF characters become spaces, and decimal points are turned into commas
            ' before the line is stored.
            mI = mI & KonverzeNaCislo(ReplacedString(ReplacedString(x(j), vbCr, " "), vbLf, " ")) & vbCrLf
        Next
        If Right(mI, 2) = vbCrLf Then
            mI = Left(mI, Len(mI) - 2)
        End If
        Return mI
    End Function
    ''' <summary>
    ''' Each pass keeps the text up to and including the CR but drops the LF, so that pair no longer
    ''' matches on the next InStr and the loop counts each CRLF once.
    ''' </summary>
    Public Function mCountVbcrlf(ByVal mText As String) As Int32
        Dim y As Int64
        y = 0
        While InStr(mText, vbCrLf)
            mText = Left(mText, InStr(mText, vbCrLf)) & Right(mText, Len(mText) - (InStr(mText, vbCrLf) + 1))
            y = y + 1
        End While
        Return y
    End Function
    ''' <summary>
    ''' Trims spaces, CR and LF from both ends and replaces every apostrophe with "´". Empty input
    ''' returns an empty string.
    ''' </summary>
    Public Function eCleanString(ByVal StrText As String) As String
        Dim eS As String
        Dim eI As Double
        eS = RTrim(StrText)
        If eS <> "" Then
            While Right(eS, 1) = " " Or Right(eS, 1) = vbCr Or Right(eS, 1) = vbLf
                eS = Left(eS, Len(eS) - 1)
            End While
            While Left(eS, 1) = " " Or Left(eS, 1) = vbCr Or Left(eS, 1) = vbLf
                eS = Right(eS, Len(eS) - 1)
            End While
            While InStr(1, eS, "'") <> 0
                eI = InStr(1, eS, "'")
                eS = Left(eS, eI - 1) & "´" & Right(eS, Len(eS) - eI)
            End While
        End If
        Return Trim(eS)
    End Function
    ''' <summary>
    ''' The value returned by the LIKE query must equal the input ignoring case, so a pattern match
    ''' on a different entry does not count as a unit.
    ''' </summary>
    Public Function IsUnit(ByVal Retezec As String) As Boolean
        IsUnit = False
        Dim xSQL As String = ""
        xSQL = Firebird.SelectSQL("SELECT rUnit FROM Units WHERE rUnit LIKE " & SaveField(Retezec, 0) & ";")
        If UCase(xSQL) = UCase(Retezec) Then IsUnit = True
    End Function
    Public Function IsUnitConvert(ByVal mUnit As String) As String
        Dim xSQL As String = ""
        ' Returns the rCode of the conversion record linked through rParent_ID. The LEFT JOIN
        ' still yields a row for a unit that has no linked record.
        xSQL = Firebird.SelectSQL("SELECT B.rCode FROM Units A LEFT JOIN ConversionUnits B ON A.rParent_ID = B.rID WHERE A.rUnit LIKE " & SaveField(mUnit, 0) & ";")
        Return xSQL
    End Function
    ''' <summary>
    ''' Accepts plain numbers that contain no "-", or a fraction a/b with numeric parts on both
    ''' sides. "1/2" passes, while "/2", "2/" and "-3" fail.
    ''' </summary>
    Public Function IsQuantity(ByVal Retezec As String) As Boolean
        Dim i As Int64
        If IsNumeric(Retezec) And InStr(Retezec, "-") = 0 Then
            IsQuantity = True
        Else
            i = InStr(Retezec, "/")
            If i > 1 And i < Len(Retezec) Then
                If IsNumeric(Mid(Retezec, 1, i - 1)) And IsNumeric(Mid(Retezec, i + 1, Len(Retezec) - i)) Then
                    IsQuantity = True
                Else
                    IsQuantity = False
                End If
            Else
                IsQuantity = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Numeric types map to 1, Boolean to 2 and DateTime to 3. String and any other type map to 0.
    ''' </summary>
    Public Function mTypeToInt(ByVal mTyp As Type) As Int32
        mTypeToInt = 0
        If mTyp Is GetType(Int32) Or mTyp Is GetType(Double) Or mTyp Is GetType(Int64) Or mTyp Is GetType(Int16) Or mTyp Is GetType(Int32) Or mTyp Is GetType(Decimal) Then
            mTypeToInt = 1
        ElseIf mTyp Is GetType(String) Then
            mTypeToInt = 0
        ElseIf mTyp Is GetType(Boolean) Then
            mTypeToInt = 2
        ElseIf mTyp Is GetType(DateTime) Then
            mTypeToInt = 3
        End If
    End Function
    ''' <summary>
    ''' Collects the column-0 value of each row whose column-1 value reads "True". If none are
    ''' collected, or OnlyActualRow is set, it falls back to the row at Main.mGridRowIndex when
    ''' mIndexCellGrid returns True. Any exception leaves a single empty slot.
    ''' </summary>
    Public Function eSetSelect(ByVal mGrid As DataGridView, Optional ByVal OnlyActualRow As Boolean = False)
        Dim i, selectRow As Int32
        selectRow = 0
        ReDim Main.SelectedIds(0 To 0)
        Try
            If OnlyActualRow = False Then
                For i = 0 To mGrid.RowCount - 1
                    If mGrid.Item(1, i).Value.ToString = "True" Then
                        ReDim Preserve Main.SelectedIds(0 To selectRow)
                        Main.SelectedIds(selectRow) = mGrid.Item(0, i).Value
                        selectRow = selectRow + 1
                    End If
                Next
            End If
            ' After the ReDim the element is Nothing, which compares equal to "" in VB, so this
            ' detects that nothing was collected.
            If UBound(Main.SelectedIds) = 0 And Main.SelectedIds(0) = "" Then
                If mIndexCellGrid(mGrid) = True Then
                    If mGrid.Item(0, Main.mGridRowIndex).Value <> "" Then
                        Main.SelectedIds(0) = mGrid.Item(0, Main.mGridRowIndex).Value
                    End If
                End If
            End If
        Catch
            ReDim Main.SelectedIds(0 To 0)
        End Try
        Return Main.SelectedIds
    End Function
    ''' <summary>
    ''' Replaces every "." that is directly followed by a digit and is not the first character with
    ''' a comma, so "1.5 kg" becomes "1,5 kg". The string length stays the same, so the loop indices
    ''' stay valid.
    ''' </summary>
    Public Function KonverzeNaCislo(ByVal Cislo As String) As String
        Dim xCislo As String
        Dim i As Int64
        xCislo = Cislo
        If InStr(xCislo, ".") Then
            For i = 1 To Len(xCislo)
                If (IsNumeric(Left(xCislo, i)) Or Mid$(xCislo, i, 1) = ".") AndAlso (Mid$(xCislo, i, 1) = "." And IsNumeric(Mid$(xCislo, i + 1, 1))) Then
                    If i > 1 Then xCislo = Left(xCislo, i - 1) & "," & Right(xCislo, Len(xCislo) - i)
                End If
            Next
        End If
        Return xCislo
    End Function
    ''' <summary>
    ''' Replaces each digit/digit fraction with its value rounded to two places, adding any whole
    ''' number written just before it. If x is "1 1/2 hrnku", the result is 1.5 written in the
    ''' current culture's format, followed by " hrnku".
    ''' </summary>
    Public Function SplittFraction(ByVal String_ As String) As String
        Dim i, xI, j As Int64
        Dim k As Int32
        Dim x As String
        x = pRemoveSpaceFraction(String_)
        k = InStr(1, x, "/")

        While k
            i = 0
            j = 0
            xI = 0
            ' A slash without a digit on both sides is left as it is, and the search moves on.
            If k > 1 AndAlso (IsNumeric(Mid$(x, k - 1, 1)) And IsNumeric(Mid$(x, k + 1, 1))) Then
                For xI = k - 1 To 1 Step -1
                    If Not IsNumeric(Mid$(x, xI, 1)) Then
                        xI = xI + 1
                        Exit For
                    End If
                Next
                If xI = 0 Then xI = 1

                Dim xFraction As Double
                For j = k + 1 To Len(x)
                    If Not IsNumeric(Mid$(x, j, 1)) Then
                        j = j - 1
                        Exit For
                    End If
                Next
                ' When the denominator runs to the end of the string, the loop leaves j at Len +
                ' 1, so it is pulled back to the last character. For "1/2", j goes from 4 to 3.
                If Len(x) < j Then j = j - 1
                xFraction = Math.Round(CLng(Mid(x, xI, k - xI)) / CLng(Mid(x, k + 1, j - k)), 2)
                ' Walks left over the whole-number part; only the single space directly before the
                ' numerator may be crossed.
                For i = xI - 1 To 1 Step -1
                    If IsNumeric(Mid$(x, i, 1)) Or (Mid$(x, i, 1) = " " And i = xI - 1) Then
                    Else
                        i = i + 1
                        Exit For
                    End If
                Next
                If i = 0 Then i = 1
                If IsNumeric(Trim(Mid(x, i, xI - i))) Then
                    xFraction = xFraction + CLng(Trim(Mid(x, i, xI - i)))
                ElseIf i + 1 = xI Then
                    i = i + 1
                End If
                x = Left(x, i - 1) & xFraction & Right(x, Len(x) - j)
            End If
            ' The search restarts after the current position in the rewritten string, so a
            ' replaced fraction is not scanned again.
            k = k + 1
            k = InStr(k, x, "/")
        End While

        Return x
    End Function
End Module

Imports System.Math
Imports System.IO
Imports Microsoft.VisualBasic.Compatibility
Imports eKucharka.AuxiliaryFunction

''' <summary>
''' Shared procedures for the cookbook application. They load recipe rows and their ingredients from
''' the database into Recipe values, and they fill the main grid, the filter tree and the combo
''' boxes. They read and write key=value INI files and the Settings table, and they render HTML and
''' export templates by replacing &lt;EK_...&gt; tags with recipe data. Most routines work through
''' the global App settings object, which GetSettingsApp fills at startup. NacteniReceptu and
''' LoadingTreeCategory then choose their optional user-field columns from the
''' App.UserFieldDefVisible flags that GetSettingsApp set. Rendered output and template text are
''' kept in the global arrays PreviewHtml, TemplatePreviewHtml and OtherTemplatePreviewHtml, and
''' recipe data in CashRecipeHtml, so a template file is read from disk only while its cache slot is
''' empty.
''' </summary>
Module GlobalProcedurs
    ''' <summary>
    ''' Builds a Recipe for one ID from a single joined query: the recipe columns repeat on every
    ''' row and there is one row per ingredient. The result is first set to CashRecipeHtml, so any
    ''' field not assigned below keeps whatever it got from that variable.
    ''' </summary>
    Public Function NacteniReceptu(ByVal mIDRecipe As String) As Recipe
        Dim sSQL, aReturn(,), mReturnType As String
        Dim mRow As Integer
        Dim mIndexTmp As Integer
        mReturnType = "1"
        NacteniReceptu = CashRecipeHtml
        ' The column order of this SELECT fixes the numeric indexes read below. Recipe fields are
        ' 0 to 28, ingredient fields are 29 to 34 (caption, quantity, unit, title flag, picture,
        ' ID), rErrorSending is 35, rSearchText is 36, and any user-item IDs start at 37.
        sSQL = "SELECT A.rStatus, A.rName, A.rBodyCount, A.rUnit, A.rNoConversion, A.rRating, A.rTime, A.rDifficulty, A.rVerifing, A.rCheck, A.rSending, A.rIsErrorRecipe, A.rPicture, A.rNote, A.rFavourite, A.rIsBio, A.rDate, A.rActualNet, A.rIsOnlineRecipe, A.rAuthor, A.rPictureAuthor, A.rWww, A.rCategory_ID, A.rCountry_ID"
        sSQL = sSQL & ", A.rPack, A.rSubCategory_ID, A.rLanguage, A.rProcedure, A.rVideo, I.rCaption, I.rQuantity, I.rUnit, I.rIsTitle, I.rPicture, I.rID, A.rErrorSending, A.rSearchText"
        ' Each user-item column is appended only when its visibility flag is on, so the positions
        ' after rSearchText move. For example, with flag 1 off and flag 2 on, rUserItem2_ID lands
        ' at index 37. The reading code must test the same flags in the same order.
        If App.UserFieldDefVisible1 Then sSQL = sSQL & ", A.rUserItem1_ID"
        If App.UserFieldDefVisible2 Then sSQL = sSQL & ", A.rUserItem2_ID"
        If App.UserFieldDefVisible3 Then sSQL = sSQL & ", A.rUserItem3_ID"
        ' Apostrophes in the ID are doubled, so an ID containing ' stays inside the quoted
        ' literal. ORDER BY I.rList keeps ingredients in their stored list order. Because of the
        ' LEFT JOIN, an existing recipe with no ingredients still returns one row, whose
        ' ingredient columns hold no ingredient data.
        sSQL = sSQL & " FROM Recipe A LEFT JOIN Ingredients I ON A.rID=I.rRecipe_ID WHERE A.rID = '" & Replace(mIDRecipe, "'", "''") & "' ORDER BY I.rList"
        ' The result is indexed as (column, row), so UBound(aReturn, 2) is the index of the last
        ' row returned.
        aReturn = SelectSQLArrayExpanded(sSQL)    'vráceno vždy jako string
        mRow = - 1
        For mRow = 0 To UBound(aReturn, 2)
            ' Recipe-level values are identical on every joined row, so they are read from row 0
            ' only. Later rows contribute just their ingredient columns.
            If mRow = 0 Then
                NacteniReceptu.Id = mIDRecipe


                ' Numeric and flag columns go through mCInt and mCBool. Free-text columns (name,
                ' picture, note, author, web, procedure) go through UnCleanString, while codes and
                ' IDs such as unit, category and country are stored as returned.
                NacteniReceptu.Status = mCInt(aReturn(0, 0))
                NacteniReceptu.Name = UnCleanString(aReturn(1, 0))
                NacteniReceptu.BodyCount = mCInt(aReturn(2, 0))
                NacteniReceptu.Unit = aReturn(3, 0)
                NacteniReceptu.IsNoConversion = mCBool(aReturn(4, 0))
                NacteniReceptu.Rating = mCInt(aReturn(5, 0))
                NacteniReceptu.Time = mCInt(aReturn(6, 0))
                NacteniReceptu.Difficulty = mCInt(aReturn(7, 0))
                NacteniReceptu.IsVerifing = mCBool(aReturn(8, 0))

                ' rCheck counts as true for any non-zero integer, whereas the neighbouring flags
                ' are converted with mCBool.
                NacteniReceptu.IsCheck = (mCInt(aReturn(9, 0)) <> 0)
                NacteniReceptu.IsSending = mCBool(aReturn(10, 0))
                NacteniReceptu.IsErrorRecipe = mCBool(aReturn(11, 0))
                NacteniReceptu.Picture = UnCleanString(aReturn(12, 0))
                NacteniReceptu.Note = UnCleanString(aReturn(13, 0))
                NacteniReceptu.Favourite = mCBool(aReturn(14, 0))

                NacteniReceptu.IsBIO = mCBool(aReturn(15, 0))
                NacteniReceptu.Date_ = aReturn(16, 0)
                NacteniReceptu.IsActualNet = mCBool(aReturn(17, 0))
                NacteniReceptu.IsOnlineRecipe = mCBool(aReturn(18, 0))
                NacteniReceptu.IsErrorSending = mCBool(aReturn(35, 0))


                NacteniReceptu.Author = UnCleanString(aReturn(19, 0))
                NacteniReceptu.PictureAuthor = UnCleanString(aReturn(20, 0))
                NacteniReceptu.WWW = UnCleanString(aReturn(21, 0))
                NacteniReceptu.Category = aReturn(22, 0)
                NacteniReceptu.Country = aReturn(23, 0)
                NacteniReceptu.Pack = aReturn(24, 0)
                NacteniReceptu.SubCategory = aReturn(25, 0)
                NacteniReceptu.Language = aReturn(26, 0)
                NacteniReceptu.Procedure = UnCleanString(aReturn(27, 0))
                NacteniReceptu.Video = aReturn(28, 0)

                NacteniReceptu.SearchText = aReturn(36, 0)

                ' mIndexTmp starts at the first optional column and advances only past a column
                ' that was actually selected, which mirrors how the SELECT was built. An empty
                ' value means no user item. Otherwise the text must convert to an integer, and
                ' mConvertUserFieldToStr turns it into the display value for field 1, 2 or 3.
                mIndexTmp = 37
                If App.UserFieldDefVisible1 Then
                    If aReturn(mIndexTmp, 0) <> "" Then
                        NacteniReceptu.UserItem1 = mConvertUserFieldToStr(CType(aReturn(mIndexTmp, 0), Integer), 1)
                    Else
                        NacteniReceptu.UserItem1 = ""
                    End If
                    mIndexTmp = mIndexTmp + 1
                End If
                If App.UserFieldDefVisible2 Then
                    If aReturn(mIndexTmp, 0) <> "" Then
                        NacteniReceptu.UserItem2 = mConvertUserFieldToStr(CType(aReturn(mIndexTmp, 0), Integer), 2)
                    Else
                        NacteniReceptu.UserItem2 = ""
                    End If
                    mIndexTmp = mIndexTmp + 1
                End If
                If App.UserFieldDefVisible3 Then
                    If aReturn(mIndexTmp, 0) <> "" Then
                        NacteniReceptu.UserItem3 = mConvertUserFieldToStr(CType(aReturn(mIndexTmp, 0), Integer), 3)
                    Else
                        NacteniReceptu.UserItem3 = ""
                    End If
                End If
            End If
            ' ReDim Preserve grows the ingredient array by one for each row, so after the loop it
            ' has exactly as many entries as rows returned. A recipe with no ingredients therefore
            ' still gets one entry, built from the empty ingredient columns of its single LEFT
            ' JOIN row.
            ReDim Preserve NacteniReceptu.Ingredients_(mRow)
            NacteniReceptu.Ingredients_(mRow).id = aReturn(34, mRow)
            NacteniReceptu.Ingredients_(mRow).IsTitle = mCBool(aReturn(32, mRow))
            NacteniReceptu.Ingredients_(mRow).Picture = aReturn(33, mRow)
            ' After eRemoveDecimal normalizes the stored amount, a result of exactly "0" is
            ' blanked, so an ingredient without an amount shows nothing instead of a zero.
            NacteniReceptu.Ingredients_(mRow).Quantity = eRemoveDecimal(aReturn(30, mRow))
            If NacteniReceptu.Ingredients_(mRow).Quantity = "0" Then NacteniReceptu.Ingredients_(mRow).Quantity = ""
            NacteniReceptu.Ingredients_(mRow).Unit = UnCleanString(aReturn(31, mRow))

            NacteniReceptu.Ingredients_(mRow).Text = UnCleanString(aReturn(29, mRow))
        Next
        ' This block reads the recipe row alone, with no ingredient join, and fills no
        ' ingredients. rID is column 0 here, so the early fields sit one index higher than in the
        ' joined layout, and the order after rCountry_ID differs. All three user-item IDs are
        ' selected whatever the visibility flags say.
        If mRow = -1 Then
            aReturn = SelectSQLArrayExpanded("SELECT A.rID, A.rStatus, A.rName, A.rBodyCount, A.rUnit, A.rNoConversion, A.rRating, A.rTime, A.rDifficulty, A.rVerifing" & _
                ", A.rCheck, A.rSending, A.rIsErrorRecipe, A.rPicture, A.rNote, A.rFavourite, A.rIsBio, A.rDate, A.rActualNet, A.rIsOnlineRecipe, A.rAuthor" & _
                                                                                ", A.rPictureAuthor, A.rWww, A.rCategory_ID, A.rCountry_ID, A.rUserItem1_ID, A.rUserItem2_ID, A.rUserItem3_ID, A.rPack, A.rSubCategory_ID, A.rLanguage" & _
                ", A.rProcedure, A.rErrorSending, A.rVideo, A.rSearchText" & _
                                            " FROM Recipe A WHERE A.rID = '" & Replace(mIDRecipe, "'", "''") & "'")
            If UBound(aReturn, 2) >= 0 Then
                NacteniReceptu.Id = mIDRecipe
                NacteniReceptu.Status = mCInt(aReturn(1, 0))
                NacteniReceptu.Name = UnCleanString(aReturn(2, 0))
                NacteniReceptu.BodyCount = mCInt(aReturn(3, 0))
                NacteniReceptu.Unit = aReturn(4, 0)
                NacteniReceptu.IsNoConversion = mCBool(aReturn(5, 0))
                NacteniReceptu.Rating = mCInt(aReturn(6, 0))
                NacteniReceptu.Time = mCInt(aReturn(7, 0))
                NacteniReceptu.Difficulty = mCInt(aReturn(8, 0))
                NacteniReceptu.IsVerifing = mCBool(aReturn(9, 0))
                NacteniReceptu.IsCheck = mCBool(aReturn(10, 0))
                NacteniReceptu.IsSending = mCBool(aReturn(11, 0))
                NacteniReceptu.IsErrorSending = mCBool(aReturn(32, 0))
                NacteniReceptu.Video = aReturn(34, 0)

                NacteniReceptu.SearchText = aReturn(35, 0)

                NacteniReceptu.IsErrorRecipe = mCBool(aReturn(12, 0))
                NacteniReceptu.Picture = UnCleanString(aReturn(13, 0))
                NacteniReceptu.Note = UnCleanString(aReturn(14, 0))
                NacteniReceptu.Favourite = mCBool(aReturn(15, 0))

                NacteniReceptu.IsBIO = mCBool(aReturn(16, 0))
                NacteniReceptu.Date_ = aReturn(17, 0)
                NacteniReceptu.IsActualNet = mCBool(aReturn(18, 0))
                NacteniReceptu.IsOnlineRecipe = mCBool(aReturn(19, 0))


                NacteniReceptu.Author = UnCleanString(aReturn(20, 0))
                NacteniReceptu.PictureAuthor = UnCleanString(aReturn(21, 0))
                NacteniReceptu.WWW = aReturn(22, 0)
                NacteniReceptu.Category = aReturn(23, 0)
                NacteniReceptu.Country = aReturn(24, 0)
                ' A user-item ID of "" or "0" means none. Any other value is concatenated unquoted
                ' as a numeric rID, and its name is fetched with a separate query.
                If aReturn(25, 0) <> "" And aReturn(25, 0) <> "0" Then
                    NacteniReceptu.UserItem1 = SelectSQL("SELECT rName FROM UserFields WHERE rID = " & aReturn(25, 0))
                Else
                    NacteniReceptu.UserItem1 = ""
                End If
                If aReturn(26, 0) <> "" And aReturn(26, 0) <> "0" Then
                    NacteniReceptu.UserItem2 = SelectSQL("SELECT rName FROM UserFields WHERE rID = " & aReturn(26, 0))
                Else
                    NacteniReceptu.UserItem2 = ""
                End If
                If aReturn(27, 0) <> "" And aReturn(27, 0) <> "0" Then
                    NacteniReceptu.UserItem3 = SelectSQL("SELECT rName FROM UserFields WHERE rID = " & aReturn(27, 0))
                Else
                    NacteniReceptu.UserItem3 = ""
                End If

                NacteniReceptu.Pack = aReturn(28, 0)
                NacteniReceptu.SubCategory = aReturn(29, 0)
                NacteniReceptu.Language = aReturn(30, 0)
                NacteniReceptu.Procedure = UnCleanString(aReturn(31, 0))

            End If
        End If
        ' Language names stored in Czech forms, both adverb and adjective, are normalized to
        ' "czech" and "slovak", the same spelling used for App.Language and for template folder
        ' names. This runs after whichever branch filled the field.
        If NacteniReceptu.Language = "česky" Or NacteniReceptu.Language = "český" Then NacteniReceptu.Language = "czech"
        If NacteniReceptu.Language = "slovensky" Or NacteniReceptu.Language = "slovenský" Then NacteniReceptu.Language = "slovak"
    End Function

    ''' <summary>
    ''' Returns the ingredients of one recipe in list order. The array starts with one default
    ''' element, so an empty result or an early exception still returns one element rather than an
    ''' empty array. The empty Catch swallows errors and keeps the rows already filled.
    ''' </summary>
    Public Function NacteniSurovin(ByVal IDReceptu As String) As Ingredients()
        Dim iCounter As Long
        Dim aIngredients(0) As Ingredients
        Dim aReturn(,) As String
        Dim mReturnType As String

        mReturnType = "1"
        Try
            aReturn = SelectSQLArrayExpanded("SELECT rID, rIsTitle, rPicture, rQuantity, rUnit, rCaption FROM Ingredients WHERE rRecipe_ID = '" & Replace(IDReceptu, "'", "''") & "' ORDER BY rList ASC")
            For iCounter = 0 To UBound(aReturn, 2)
                ReDim Preserve aIngredients(iCounter)
                aIngredients(iCounter).id = aReturn(0, iCounter)
                ' rIsTitle text goes first to Boolean ("1" and "True" both give True) and then to
                ' an integer flag through eBolToInt. Text that cannot convert throws, and the
                ' Catch then ends the loop.
                aIngredients(iCounter).IsTitle = eBolToInt(CType(aReturn(1, iCounter), Boolean))
                aIngredients(iCounter).Picture = aReturn(2, iCounter)
                ' A quantity that normalizes to "0" is blanked, the same rule NacteniReceptu
                ' applies.
                aIngredients(iCounter).Quantity = eRemoveDecimal(aReturn(3, iCounter))
                If aIngredients(iCounter).Quantity = "0" Then aIngredients(iCounter).Quantity = ""
                aIngredients(iCounter).Unit = aReturn(4, iCounter)
                aIngredients(iCounter).Text = aReturn(5, iCounter)
            Next iCounter
        Catch
        End Try
        NacteniSurovin = aIngredients
    End Function

    ''' <summary>
    ''' Loads a localization file into a 2-by-n string table. Row 0 holds each key including its
    ''' brackets; row 1 holds the text that starts one character after the "]". mIndexParameter
    ''' chooses the target: 0 fills LngTmp, 1 fills LngTmp2, and any other value fills LngTmp3.
    ''' </summary>
    Public Sub InitializeLanguage(ByVal mLanguage As String, Optional ByVal mIndexParameter As Integer = 0)
        Dim sSource As String
        Dim lrad As String()
        Dim index, p As Long
        Dim mLng(,) As String
        ' The table starts with one empty pair, so a file with no key lines still produces a
        ' non-empty array.
        ReDim mLng(1, 0)
        Try
            ' The file is App.Path\Language\<name>.lng and is read with the default text encoding.
            ' INI files, by contrast, are read with EncodeWin.
            sSource = My.Computer.FileSystem.ReadAllText(App.Path & "\Language\" & mLanguage & ".lng")
            p = 0
            ' Lines are split only on CRLF. A file with bare LF line endings forms a single line,
            ' so at most one key is recovered from it.
            lrad = Split(sSource, vbCrLf, , CompareMethod.Binary)
            For index = 0 To UBound(lrad)
                lrad(index) = Trim(lrad(index))
                ' A trimmed line counts as an entry only when it begins with "[" and contains "]".
                ' Blank lines and any other text are skipped without taking an index.
                If Left$(lrad(index), 1) = "[" And InStr(1, lrad(index), "[", CompareMethod.Binary) <> 0 And InStr(1, lrad(index), "]", CompareMethod.Binary) <> 0 Then
                    ReDim Preserve mLng(1, p)
                    mLng(0, p) = Left$(lrad(index), InStr(1, lrad(index), "]", CompareMethod.Binary))
                    ' Value extraction, worked through: for "[MAI00103] All recipes", "]" is at
                    ' position 10 and the length is 22, so the last 22 - 11 = 11 characters, "All
                    ' recipes", become the value. "[K]" alone gives a negative length, so its
                    ' value is left unset.
                    If CType(Len(lrad(index)), Integer) - (InStr(1, lrad(index), "]", CompareMethod.Binary) + 1) > 0 Then
                        mLng(1, p) = Right$(lrad(index), Len(lrad(index)) - (InStr(1, lrad(index), "]", CompareMethod.Binary) + 1))
                    End If
                    p = p + 1
                End If
            Next
            If mIndexParameter = 0 Then
                LngTmp = mLng
            ElseIf mIndexParameter = 1 Then
                LngTmp2 = mLng
            Else
                LngTmp3 = mLng
            End If
        Catch
            ' Any failure, such as a missing file, lands here. The splash is closed so that the
            ' message box is visible, and the language falls back to czech. The recursive load
            ' runs only when the failing language was not already czech, which stops the recursion
            ' if czech also fails. It uses the default index, so the fallback always fills LngTmp.
            ' The choice is written to eKucharka.ini so that the next start uses czech.
            mCloseSplash()
            App.Language = "czech"
            If mLanguage <> App.Language Then InitializeLanguage(App.Language)
            ShowError("Chyba při načítání lokalizace progarmu. Program bude lokalizován do českého jazyka." & vbCrLf & "Proveďte zvolení jazykového nastavení.", "ERGP00010", Err.Description, CStr(Err.LastDllError), CStr(Err.Number))
            Err.Clear()
            SetINIFile(App.Path & "\eKucharka.ini", "language", "czech")
            App.Language = "czech"
        End Try
    End Sub

    ''' <summary>
    ''' Returns the MAC address, with colons removed, of an IP-enabled adapter reported by WMI.
    ''' Every match overwrites the previous one, so the last IP-enabled adapter in enumeration order
    ''' wins, and the result is "" when none is IP-enabled. Only when the WMI query throws does the
    ''' Catch build a substitute from the current time and random numbers.
    ''' </summary>
    Public Function GetMAC() As String
        Dim wmi As New Management.ManagementClass("Win32_Service")
        Dim mObject As Management.ManagementObject
        Dim mMagmt As Management.ManagementClass
        Dim moc As Management.ManagementObjectCollection
        Dim mMO As Management.ManagementObject
        Dim mMac As String = ""

        GetMAC = mMac
        Try
            mMac = ""
            mMagmt = New Management.ManagementClass("Win32_NetworkAdapterConfiguration")
            moc = mMagmt.GetInstances()
            For Each mMO In moc
                If mMO("IPEnabled") = True Then
                    ' ReplacedString strips the colons, so "00:1A:2B:3C:4D:5E" becomes
                    ' "001A2B3C4D5E".
                    mMac = ReplacedString(mMO("MacAddress").ToString(), ":", "")
                End If
            Next
        Catch

            Dim r As Integer

            ' Randomize seeds from the system timer. Since Rnd returns values in [0, 1), Int(999 *
            ' Rnd() + 1) always yields a number from 1 to 999.
            Randomize()
            r = CInt(Int(999 * Rnd() + 1))
            Dim r1 As Integer

            r1 = CInt(Int(999 * Rnd() + 1))
            Dim r2 As Integer

            r2 = CInt(Int(999 * Rnd() + 1))
            ' Day, month, year, hour, minute, second and the three random numbers are concatenated
            ' without zero padding, with a literal "0" between the random parts, so the length of
            ' the result varies from call to call.
            mMac = DateAndTime.Day(Now) & Month(Now) & Year(Now) & CStr(Hour(Now)) & Minute(Now) & Second(Now) & CStr(r) & "0" & CStr(r1) & "0" & CStr(r2)
        End Try
        Return mMac
    End Function

    ''' <summary>
    ''' Reads the whole file as EncodeWin text, split on CRLF. It returns the text after the first
    ''' line that starts with mParam (compared case-insensitively), skipping exactly one character
    ''' for the "=". For example, mParam "name" on the line "Name=recipe_&lt;EK_ID&gt;" returns
    ''' "recipe_&lt;EK_ID&gt;". Because the match is on the prefix, an earlier line such as
    ''' "NameX=..." would also match. An empty value or no match returns mDefaulValue; a missing
    ''' file throws to the caller.
    ''' </summary>
    Public Function GetINIFile(ByVal mFileName As String, ByVal mParam As String, Optional ByVal mDefaulValue As String = "") As String
        Dim iCounter As Long
        Dim lrad As String()
        GetINIFile = ""
        Dim Source As String = My.Computer.FileSystem.ReadAllText(mFileName, EncodeWin)
        lrad = Split(Source, vbCrLf, , CompareMethod.Binary)
        For iCounter = 0 To UBound(lrad)
            If UCase(Left$(lrad(iCounter), Len(mParam))) = UCase(mParam) Then
                GetINIFile = Right$(lrad(iCounter), Len(lrad(iCounter)) - (Len(mParam) + 1))
                Exit For
            End If
        Next iCounter

        If GetINIFile = "" Then
            GetINIFile = mDefaulValue
        End If
    End Function

    ''' <summary>
    ''' Rewrites the whole file. Every line whose start matches mParam case-insensitively is
    ''' replaced by mParam=mValue, using the caller's spelling of the key. Blank lines are dropped.
    ''' The pair is appended when no line matched. bLastLineIsEmpty records whether the key was
    ''' found. Exceptions propagate, so True is returned only after the write succeeds.
    ''' </summary>
    Public Function SetINIFile(ByVal mFileName As String, ByVal mParam As String, ByVal mValue As String) As Boolean
        Dim iCounter As Long
        Dim lrad() As String
        Dim sString As String = ""
        Dim bLastLineIsEmpty As Boolean = False
        Dim Source As String

        SetINIFile = False
        Source = My.Computer.FileSystem.ReadAllText(mFileName, EncodeWin)
        lrad = Split(Source, vbCrLf, , CompareMethod.Binary)
        For iCounter = 0 To UBound(lrad)
            If UCase(Left$(lrad(iCounter), Len(mParam))) = UCase(mParam) Then
                sString = sString & mParam & "=" & mValue & vbCrLf
                bLastLineIsEmpty = True
            Else
                ' Lines that are empty after trimming are not copied, so repeated saves also
                ' compact the file.
                If Trim(lrad(iCounter)) <> "" Then
                    sString = sString & lrad(iCounter) & vbCrLf
                End If
            End If
        Next iCounter

        If bLastLineIsEmpty = False Then
            sString = sString & mParam & "=" & mValue & vbCrLf
        End If

        'Odebrání odřádkování ve spodu řetězce
        sString = RemoveLastSeparator(sString, vbCrLf)

        ' False means overwrite rather than append. EncodeWin keeps the encoding symmetric with
        ' GetINIFile.
        My.Computer.FileSystem.WriteAllText(mFileName, sString, False, EncodeWin)
        SetINIFile = True
    End Function

    ''' <summary>
    ''' Shows a critical message box whose lines are built from localized labels: the error
    ''' description, the error code, a blank line, then mText. The title is also localized.
    ''' </summary>
    Public Sub ShowError(ByVal mText As String, ByVal mCisloChyby As String, ByVal mERRDesription As String, ByVal mErrLastDllError As String, ByVal mErrNumber As String)
        MsgBox(Lng("ERR00002") & ": " & mERRDesription & vbCrLf _
            & Lng("ERR00003") & ": " & mCisloChyby & vbCrLf & vbCrLf & mText, MsgBoxStyle.Critical, Lng("ERR00001"))
    End Sub

    ''' <summary>
    ''' Sets grid column widths from the "|"-separated Settings value eWidthCells. Column 0 is
    ''' shrunk to its minimum width and hidden. Column j takes element j of the list, so element 0
    ''' is never used, and columns past the end of the list get 20. For example, "0|30|120" on a
    ''' four-column grid gives widths 30, 120 and 20. A non-numeric element makes the conversion
    ''' throw.
    ''' </summary>
    Public Sub NacteniSirkySloupcu(ByVal mSeznam As DataGridView)
        Dim sTmp As String
        Dim sTmp1() As String
        Dim j As Integer
        sTmp1 = Split(SelectSQL("SELECT ValueN FROM Settings WHERE NameN='eWidthCells'"), "|")
        mSeznam.Columns(0).Width = mSeznam.Columns(0).MinimumWidth
        mSeznam.Columns(0).Visible = False

        For j = 1 To mSeznam.Columns.Count - 1
            If j > UBound(sTmp1) Then
                sTmp = CStr(20)
            Else
                sTmp = sTmp1(j)
            End If
            mSeznam.Columns(j).Width = CType(sTmp, Integer)
        Next
    End Sub

    ''' <summary>
    ''' Refills the main grid from a SELECT built over the visible grid columns and streams the rows
    ''' through a Firebird data reader. The call parameters are kept in mLastParameterLoadMainGrid,
    ''' so the same load can be repeated later. NoShowSelectInformation is raised for the whole call
    ''' and NoAutoChange while rows are written, so code that tests these flags can tell a load is
    ''' in progress.
    ''' </summary>
    Public Sub LoadMainGrid(ByVal mOrder As String, ByVal mWhere As String, ByVal mWhereText As String, ByVal mWhereDeniedIngredients As String, ByVal mSelectedID As String, ByRef mGrid As DataGridView, ByVal mInfoPanel2 As Label)
        Dim mConection As Boolean
        Dim iCounter2, iCounter As Integer
        Dim aColumn() As String
        Dim iCount As Integer
        Dim BUFFER, SQLStr As String
        Dim mInd As String
        Dim rsMain As FirebirdSql.Data.FirebirdClient.FbDataReader
        Dim daCommand As FirebirdSql.Data.FirebirdClient.FbCommand
        Dim mPictureName As PictureBox
        Dim mComposionPictureHide, mRowsCount As Integer
        Dim mFMain As FMain

        ' A new FMain instance, separate from the form on screen, serves here only as the source
        ' of the image lists and the picture box used for thumbnails.
        mFMain = New FMain


        ' Grid style index 1 selects picture mode. Other indexes show availability icons instead
        ' of thumbnails.
        mComposionPictureHide = FMain.FSGridStyle.SelectedIndex

        NoShowSelectInformation = True
        ' If the connection cannot be opened, the grid is left untouched and only the
        ' NoShowSelectInformation flag is reset.
        mConection = OpenSQLConnection("")
        If mConection = True Then
            Try
                mLastParameterLoadMainGrid.mOrder = mOrder
                mLastParameterLoadMainGrid.mWhere = mWhere
                mLastParameterLoadMainGrid.mWhereText = mWhereText
                mLastParameterLoadMainGrid.mWhereDeniedIngredients = mWhereDeniedIngredients
                mLastParameterLoadMainGrid.mSelectedID = mSelectedID
                mLastParameterLoadMainGrid.mGrid = mGrid
                mLastParameterLoadMainGrid.mInfoPanel2 = mInfoPanel2
                mGrid.Rows.Clear()

                ' aColumn(0) is always A.rID. Then each visible grid column after column 0 adds a
                ' field name made by inserting a dot after its first character, so a column named
                ' "ArName" becomes "A.rName". Visible column names must therefore match Recipe
                ' fields.
                ReDim aColumn(0)
                aColumn(0) = "A.rID"
                iCount = 0

                For iCounter = 1 To mGrid.Columns.Count - 1
                    If mGrid.Columns(iCounter).Visible Then
                        iCount = iCount + 1
                        ReDim Preserve aColumn(iCount)
                        aColumn(iCount) = Left(mGrid.Columns(iCounter).Name, 1) & "." & Right(mGrid.Columns(iCounter).Name, Len(mGrid.Columns(iCounter).Name) - 1)
                    End If
                Next

                NoAutoChange = True

                ' A.rVideo is selected first, so reader field 0 is always the video value and
                ' field k (k ≥ 1) corresponds to aColumn(k - 1). The field loop below relies on
                ' this offset.
                SQLStr = "SELECT A.rVideo, "
                iCount = UBound(aColumn)
                For iCounter = 0 To UBound(aColumn)
                    SQLStr = SQLStr & aColumn(iCounter) & ", "
                Next
                With mGrid
                    SQLStr = RemoveLastSeparator(SQLStr, ", ")
                    SQLStr = SQLStr & " FROM Recipe A"
                    ' An Ingredients join is added only when mWhereText is set. The
                    ' denied-ingredient condition needs no join because it carries its own
                    ' subquery. mWhere is ANDed on when either filter is present and otherwise
                    ' becomes the only WHERE. Example: text "X", no denied filter and mWhere
                    ' "A.rFavourite=1" give "... LEFT JOIN Ingredients I ... WHERE (X) AND
                    ' (A.rFavourite=1)".
                    If mWhereText <> "" Or mWhereDeniedIngredients <> "" Then
                        If mWhereText <> "" And mWhereDeniedIngredients <> "" Then
                            SQLStr = SQLStr & " LEFT JOIN Ingredients I ON A.rID=I.rRecipe_ID WHERE (" & mWhereText & ") AND (" & mWhereDeniedIngredients & ")"
                        ElseIf mWhereText <> "" Then
                            SQLStr = SQLStr & " LEFT JOIN Ingredients I ON A.rID=I.rRecipe_ID WHERE (" & mWhereText & ")"
                        ElseIf mWhereDeniedIngredients <> "" Then
                            SQLStr = SQLStr & " WHERE (" & mWhereDeniedIngredients & ")"
                        End If
                        If Not mWhere = "" Then SQLStr = SQLStr & " AND (" & mWhere & ")"
                    Else
                        If Not mWhere = "" Then SQLStr = SQLStr & " WHERE " & mWhere
                    End If

                    ' A join can return one recipe once per matching ingredient. Grouping by every
                    ' selected column plus A.rVideo folds those duplicates back to a single row
                    ' per recipe.
                    If mWhereText <> "" Or mWhereDeniedIngredients <> "" Then
                        SQLStr = SQLStr & " GROUP BY "

                        For iCounter = 0 To UBound(aColumn)
                            SQLStr = SQLStr & aColumn(iCounter) & ", "
                        Next

                        SQLStr = SQLStr & "A.rVideo"
                    End If

                    ' mOrder is appended as raw SQL, for example "A.rName ASC". A blank value
                    ' leaves the database's order.
                    If Trim(mOrder) <> "" Then SQLStr = SQLStr & " ORDER BY " & mOrder

                    ' The command runs on the shared myConnection that OpenSQLConnection prepared.
                    Dim fbCmd As New FirebirdSql.Data.FirebirdClient.FbCommand(SQLStr, myConnection)
                    rsMain = fbCmd.ExecuteReader

                    mRowsCount = 0
                    ' The grid starts with one row, and each record adds another. So n records
                    ' leave n + 1 rows, and the extra row is removed after the loop.
                    mGrid.RowCount = 1

                    While rsMain.Read()
                        ' The status label is refreshed only when mRowsCount + 1 is a multiple of
                        ' 50, for example while the 50th and 100th records are processed. DoEvents
                        ' keeps the window responsive during long loads.
                        If ((mRowsCount + 1) / 50) = Int((mRowsCount + 1) / 50) Then
                            mInfoPanel2.Text = Lng("MAI00121") & " (" & mRowsCount + 1 & ")..."
                            mInfoPanel2.Refresh()
                            mFMain.Invalidate()
                            Application.DoEvents()
                        End If
                        mGrid.Rows.Add(1)
                        mGrid.Rows(mRowsCount).Height = App.MainGridHeight
                        ' Each field is mapped back through aColumn by name and written to a fixed
                        ' cell index, not to the grid column's current position. For example,
                        ' field 1 is A.rID and goes to cell 0.
                        For iCounter2 = 1 To rsMain.FieldCount - 1
                            mInd = aColumn(iCounter2 - 1)

                            Select Case mInd
                                Case "A.rCheck"
                                    mGrid.Item(1, mRowsCount).Value = mCBool(Trim(rsMain(iCounter2).ToString))
                                Case "A.rVerifing"
                                    mGrid.Item(9, mRowsCount).Value = mCBool(Trim(rsMain(iCounter2).ToString))
                                Case "A.rCategory_ID"
                                    mGrid.Item(2, mRowsCount).Value = eIDToCategory(CType(Trim(rsMain(iCounter2).ToString), Integer))
                                Case "A.rRating"
                                    ' Ratings 1 to 5 pick the matching FImageFavourite image. Any
                                    ' other value, including 0, shows image 4 of FImageGrid.
                                    If mCInt(Trim(rsMain(iCounter2).ToString)) > 0 And mCInt(Trim(rsMain(iCounter2).ToString)) < 6 Then
                                        mGrid.Rows(mRowsCount).Cells(5).Value = mFMain.FImageFavourite.Images(mCInt(Trim(rsMain(iCounter2).ToString)))
                                    Else
                                        mGrid.Rows(mRowsCount).Cells(5).Value = mFMain.FImageGrid.Images(4)
                                    End If
                                Case "A.rPicture"
                                    'Pokud zobrazuji i vyobrazení, načítám přímo obrázky
                                    If mComposionPictureHide = 1 Then
                                        ' In picture mode, a file that exists under Pictures\Main
                                        ' is resized to 130 and shown in cell 8. A named but
                                        ' missing file shows image 3, and an empty picture name
                                        ' shows image 4.
                                        If Trim(rsMain(iCounter2).ToString) <> "" Then
                                            If Dir(App.Path & "\" & App.PicturesPath & "\Main\" & (Trim(rsMain(iCounter2).ToString))) <> "" Then
                                                mPictureName = mFMain.FmPicture
                                                mPictureName = eResizePicture(mPictureName, App.Path & "\" & App.PicturesPath & "\Main\" & (Trim(rsMain(iCounter2).ToString)), 130)
                                                mGrid.Rows(mRowsCount).Cells(8).Value = mPictureName.Image
                                            Else
                                                mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(3)
                                            End If
                                        Else
                                            mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(4)
                                            ' prázdná ikonka
                                        End If
                                    Else
                                        'zde zjišťuji zda načítám obrázky nebo načítám pouze zda jsou k dispozici.
                                        If Trim(rsMain(iCounter2).ToString) <> "" And Trim(rsMain(0).ToString) <> "" Then
                                            ' Without thumbnails, cell 8 shows an icon for what is
                                            ' available, using reader field 0 for video: picture
                                            ' and video give image 5, picture only 6, video only
                                            ' 7, and neither 4.
                                            mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(5)
                                        ElseIf Trim(rsMain(iCounter2).ToString) <> "" Then
                                            'Pokud nemám načítat obrázky - zde bude jenom ikona obrázku a chybející ikona videa
                                            mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(6)
                                        ElseIf Trim(rsMain(0).ToString) <> "" Then
                                            mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(7)
                                        Else
                                            'Bez výhrad pokud neni nic k dispozici
                                            mGrid.Rows(mRowsCount).Cells(8).Value = mFMain.FImageGrid.Images(4)
                                            ' prázdná ikonka
                                        End If
                                    End If
                                Case "A.rOrigin"
                                    mGrid.Item(8, mRowsCount).Value = Trim(rsMain(iCounter2).ToString)
                                Case "A.rDifficulty"
                                    mGrid.Item(6, mRowsCount).Value = eDificultyToStr(mCInt(Trim((rsMain(iCounter2).ToString))), False)
                                Case "A.rID"
                                    mGrid.Item(0, mRowsCount).Value = Trim(rsMain(iCounter2).ToString)
                                Case "A.rName"
                                    mGrid.Item(3, mRowsCount).Value = Trim(rsMain(iCounter2).ToString)
                                Case "A.rTime"
                                    ' A time of "0" leaves the cell blank. This comparison uses
                                    ' the untrimmed text.
                                    If rsMain(iCounter2).ToString <> "0" Then mGrid.Item(4, mRowsCount).Value = Trim(rsMain(iCounter2).ToString)
                                Case "A.rAuthor"
                                    mGrid.Item(7, mRowsCount).Value = Trim(rsMain(iCounter2).ToString)
                            End Select
                        Next iCounter2

                        mRowsCount = mRowsCount + 1

                    End While
                    ' The reader is closed once every record has been read, before the final
                    ' status text is written.
                    If rsMain IsNot Nothing Then
                        rsMain.Close()
                        rsMain = Nothing
                    End If
                    ' mConvertWord receives three message keys and picks one according to
                    ' mRowsCount, for the word that follows the count.
                    mInfoPanel2.Text = Lng("MAI00143") & " " & mRowsCount & " " & LCase(mConvertWord(mRowsCount, "MAI00146", "MAI00145", "MAI00144"))
                    mInfoPanel2.Refresh()
                    mFMain.Invalidate()
                    Application.DoEvents()
                    ' This drops the surplus row that the initial RowCount of 1 left behind.
                    If mGrid.Rows.Count > 0 Then mGrid.Rows.RemoveAt(mGrid.Rows.Count - 1)
                End With
                NoAutoChange = False
            Catch ex As Exception
                ' Both paths reset NoAutoChange. NoShowSelectInformation is reset after the If,
                ' even when the connection failed.
                NoAutoChange = False
                MsgBox(ex.Message, MsgBoxStyle.Critical, Lng("ERR00011"))
            End Try
            SQLStr = Nothing
            aColumn = Nothing
            mFMain = Nothing
        End If
        NoShowSelectInformation = False
    End Sub

    ''' <summary>
    ''' Fills App with settings at startup, mostly through NactiNastaveni with a default for each
    ''' key. Any exception jumps to the single Catch, so every setting after the failing line keeps
    ''' its previous value.
    ''' </summary>
    Public Sub GetSettingsApp()
        Dim aSettings As String
        Dim aSettingsArray() As String
        Dim AktualSettings, sCounter As Integer
        Try
            ' A result of "ERROR" from this count is taken to mean the settings table cannot be
            ' read, and the user is told before the shutdown request.
            aSettings = SelectSQL("SELECT COUNT(*) FROM Settings")
            If aSettings = "ERROR" Then
                MsgBox(Lng("ERR00025") & "!" & vbCrLf & Lng("ERR00026") & "." & vbCrLf & Lng("ERR00027") & "." & vbCrLf & vbCrLf & Lng("ERR00028"), MsgBoxStyle.Critical, Lng("ERR00011"))
                Application.Exit()
            End If

            'size sloupeců hlavního formuláře
            aSettings = NactiNastaveni("eWidthCells", "")
            ' Each numeric element becomes a width; anything else becomes 80. An empty setting
            ' still splits into one empty element, so index 0 gets 80.
            aSettingsArray = Split(aSettings, "|")
            For AktualSettings = 0 To UBound(aSettingsArray)
                ReDim Preserve App.GridWidthCollums(AktualSettings)
                If IsNumeric(aSettingsArray(AktualSettings)) = True Then
                    App.GridWidthCollums(AktualSettings) = CType(aSettingsArray(AktualSettings), Integer)
                Else
                    App.GridWidthCollums(AktualSettings) = 80
                End If
            Next AktualSettings

            '16 místné ekucharka ID
            aSettings = NactiNastaveni("eKucharkaID", "")
            ' A stored ID is decoded with mNKDeCode, and having one marks the install as not on
            ' its first run. If none is stored or decoding yields "", a new ID is built from
            ' GetMAC, GenerCislo and today's date as yyyyMMdd. That ID is saved in encoded form,
            ' and FirstRun is set to True.
            If aSettings <> "" Then
                App.Ekucharka_ID = mNKDeCode(aSettings)
                'Odpojení slevy 50% za zadání EK_ID
                App.FirstRun = False
            End If
            If aSettings = "" Or App.Ekucharka_ID = "" Then
                App.Ekucharka_ID = GetMAC() & GenerCislo() & Year(Now) & DoplnZnak(Month(Now), "0", 2) & DoplnZnak(DateAndTime.Day(Now), "0", 2)
                UlozNastaveni("eKucharkaID", mNKCode(App.Ekucharka_ID))
                App.FirstRun = True
            End If

            'jméno uživatele
            App.NazevUzivatele = NactiNastaveni("eEKUserName", "")
            'Výchozí zobrazení v použité kuchařce
            App.DefaultRazeni = NactiNastaveni("eGridSort", "A.rName")
            App.DefaultRazeniSmer = NactiNastaveni("eGridSortSide", "ASC")

            ' The last constraints come from SettingsExtended through a direct query, so they get
            ' no default and "ERROR" is not filtered out.
            App.DefaultOmezeni = SelectSQL("SELECT ValueN FROM SettingsExtended WHERE NameN='eLastConstraints'")

            App.OmezeniCheck = mCBool(NactiNastaveni("eOmezeniCheck", "0"))
            App.OmezeniVerifing = mCBool(NactiNastaveni("eOmezeniVerifing", "0"))
            App.OmezeniIsBio = mCBool(NactiNastaveni("eOmezeniIsBio", "0"))
            App.OmezeniSelf = mCBool(NactiNastaveni("eOmezeniSelf", "0"))
            App.OmezeniIsPicture = mCBool(NactiNastaveni("eOmezeniIsPicture", "0"))
            App.ZakazaneSuroviny = NactiNastaveni("eZakazaneSuroviny", "")

            App.UserFieldDefName1 = NactiNastaveni("eUserFieldDefName1", "")
            App.UserFieldDefName2 = NactiNastaveni("eUserFieldDefName2", "")
            App.UserFieldDefName3 = NactiNastaveni("eUserFieldDefName3", "")
            App.UserFieldDefVisible1 = mCBool(NactiNastaveni("eUserFieldDefVisible1", "0"))
            App.UserFieldDefVisible2 = mCBool(NactiNastaveni("eUserFieldDefVisible2", "0"))
            App.UserFieldDefVisible3 = mCBool(NactiNastaveni("eUserFieldDefVisible3", "0"))

            App.DefaultAuthorName = NactiNastaveni("eDefaultAuthorName", "")
            App.DefaultAuthorPicture = NactiNastaveni("eDefaultAuthorPicture", "")

            App.TemplatesPreview = NactiNastaveni("eTemplatePreview", "")
            App.TemplatesMaster = NactiNastaveni("eTemplateMaster", "")

            ' CType throws on non-numeric text, which ends the method through the Catch.
            App.TemplateMasterSize = CType(NactiNastaveni("eTemplateMasterSize", "2"), Integer)
            App.TemplatePrintShoppingList = NactiNastaveni("eTemplatePrintShoppingList", "")
            App.TemplatePrintRecipe = NactiNastaveni("eTemplatePrintRecipe", "")

            App.TemplatePrintCallendar = NactiNastaveni("eTemplateCallendar", "")
            App.TemplatePrintDayCallendar = NactiNastaveni("eTemplateDayCallendar", "")

            Dim mFilesTemplate() As String
            If Not File.Exists(App.Path & "\Templates\Preview\" & App.TemplatesPreview) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\Preview\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatesPreview = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If

            If Not File.Exists(App.Path & "\Templates\Master\" & App.TemplatesMaster) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\Master\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatesMaster = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If

            If Not File.Exists(App.Path & "\Templates\PrintShoppingList\" & App.TemplatePrintShoppingList) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\PrintShoppingList\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatePrintShoppingList = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If

            If Not File.Exists(App.Path & "\Templates\PrintRecipe\" & App.TemplatePrintRecipe) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\PrintRecipe\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatePrintRecipe = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If


            If Not File.Exists(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintCallendar) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatePrintCallendar = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If

            ' The day-calendar template is looked up in the same PrintCallendar folder as the
            ' calendar template.
            If Not File.Exists(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintDayCallendar) Then
                mFilesTemplate = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\" & App.Language)
                ReDim Preserve mFilesTemplate(0)
                App.TemplatePrintDayCallendar = App.Language & "\" & mFileSuck(mFilesTemplate(0))
            End If

            App.SendEmailDefaultClient = mCBool(NactiNastaveni("eSendEmailDefaultClient", "1"))
            App.SMTPServer = NactiNastaveni("eSMTPServer", "")
            App.SMTPPort = CType(NactiNastaveni("eSMTPPort", "25"), Integer)
            ' CType to Boolean accepts "True"/"False" or numeric text, where any non-zero value is
            ' True. Other text throws.
            App.SMTPAuthorization = CType(NactiNastaveni("eSMTPAuthorization", "0"), Boolean)
            App.SMTPUserName = NactiNastaveni("eSMTPUserName", "")
            ' The password is stored encoded and decoded with MyDecodeText on load.
            App.SMTPPasword = MyDecodeText(NactiNastaveni("eSMTPPassword", ""))

            App.EmailAdresa = NactiNastaveni("eEmailAddress", "")

            App.ImportEditMyRecipes = mCBool(NactiNastaveni("eImportEditMyRecipes", "0"))
            App.ImportEditImportedRecipes = mCBool(NactiNastaveni("eImportEditImportedRecipes", "1"))
            App.ImportEditImportedAndEditRecipes = mCBool(NactiNastaveni("eImportEditImportedAndEditRecipes", "1"))
            App.ImportRating = mCBool(NactiNastaveni("eImportFavorites", "0"))

            App.DefaultWeightUnit = NactiNastaveni("eDefaultWeightUnit", "kg")
            App.DefaultCapacityUnit = NactiNastaveni("eDefaultCapacityUnit", "l")

            App.TranslatedLanguage = NactiNastaveni("eTranslatedLanguage", "")
            ' The language name is mapped to its ID once here, so the two settings stay paired.
            App.TranslatedLanguageID = eLanguageToID(App.TranslatedLanguage)
            App.TranslatedRecipes = mCBool(NactiNastaveni("eTranslatedRecipes", "0"))

            App.NovyReceptMaxDni = mCInt(NactiNastaveni("eNewRecipeDays", "10"))
            App.DefaultUnit = NactiNastaveni("eDefaultUnit", "")
            App.DefaultLanguage = NactiNastaveni("eDefaultLanguage", "")
            App.DefaultCountry = NactiNastaveni("eDefaultCountry", "0")
            'Upozorňovat na duplicitní recepty
            App.UpozornovatDuplicitniRecepty = CType(NactiNastaveni("eValidateRecipe", "0"), Boolean)

            'Kotrola připojení k internetu
            App.CheckConnectionInternet = mCInt(NactiNastaveni("eCheckInternetConnection", "0"))     '0=> AUTO; 1=> YES; 2=>NO

            ' More than 1000 non-error recipes turns ShowAllRecipes off. Exactly 1000 keeps it on,
            ' and 1001 turns it off.
            If mCInt(SelectSQL("SELECT COUNT(*) FROM Recipe WHERE rIsErrorRecipe = 0")) > 1000 Then
                App.ShowAllRecipes = False
            Else
                App.ShowAllRecipes = True
            End If

        Catch
            MsgBox(Err.Description)
        End Try
    End Sub

    ''' <summary>
    ''' Saves settings only when RezimKucharky is 0. Column widths are written only in grid style 2,
    ''' as a "|"-joined list of every column including hidden column 0, so each column j maps to the
    ''' element NacteniSirkySloupcu reads as element j. Window geometry goes to eKucharka.ini,
    ''' everything else to the database, and the connection is closed at the end.
    ''' </summary>
    Public Sub SetSettingsApp(ByVal mForm As FMain)
        'ukládání nastavení aplikace
        Dim aSettings, sCounter As String
        Dim i As Integer 'Ukládací proměnná
        Dim LastTemplate As String

        If RezimKucharky = 0 Then
            aSettings = ""
            sCounter = ""
            'Šířka zobrazovaných šloupců
            If FMain.FSGridStyle.SelectedIndex = 2 Then
                For i = 0 To mForm.FGrid.Columns.Count - 1
                    sCounter = sCounter & CStr(mForm.FGrid.Columns(i).Width) & "|"
                Next
                UlozNastaveni("eWidthCells", RemoveLastSeparator(sCounter, "|"))
            End If

            If mForm.FGrid.Rows.Count > 0 Then
                sCounter = CStr(mForm.FGrid.Rows(0).Height)
                If CType(sCounter, Integer) < 10 Then
                    sCounter = CStr(10)
                End If
            End If

            If App.DefaultOmezeni <> "" Then
                ' Apostrophes in the constraint text are replaced by "¯" so the value fits inside
                ' the quoted SQL literal.
                ExecuteSQL("UPDATE SettingsExtended SET ValueN='" & ReplacedString(App.DefaultOmezeni, "'", "¯") & "' WHERE NameN='eLastConstraints'", "")
            End If

            UlozNastaveni("eOmezeniCheck", CStr(App.OmezeniCheck))
            UlozNastaveni("eOmezeniVerifing", CStr(App.OmezeniVerifing))
            UlozNastaveni("eOmezeniIsBio", CStr(App.OmezeniIsBio))
            UlozNastaveni("eOmezeniSelf", CStr(App.OmezeniSelf))
            UlozNastaveni("eOmezeniIsPicture", CStr(App.OmezeniIsPicture))
            UlozNastaveni("eZakazaneSuroviny", App.ZakazaneSuroviny)

            UlozNastaveni("eHeightSplit", CStr(mForm.FSplitH.SplitterDistance))
            UlozNastaveni("eWidthSplit", CStr(mForm.FSplitV.SplitterDistance))

            'Styl hlavního gridu
            UlozNastaveni("eGridStyle", FMain.FSGridStyle.SelectedIndex)

            'Aktuální řazení podle sloupce (hlavního gridu)
            UlozNastaveni("eGridSort", App.DefaultRazeni)
            'Default smer razeni hlavniho gridu
            UlozNastaveni("eGridSortSide", App.DefaultRazeniSmer)
            'Uložení používaného formátu obrazovky aplikace
            UlozNastaveni("eGridStyle", FMain.FSGridStyle.SelectedIndex)

            'Defaultní jednotka pro import přepisů
            UlozNastaveni("eDefaultUnit", App.DefaultUnit)
            'Defaultní jazyk pro import přepisů
            UlozNastaveni("eDefaultLanguage", App.DefaultLanguage)
            'Defaultní země pro import přepisů
            UlozNastaveni("eDefaultCountry", App.DefaultCountry)
            'Defaultní váhová jednotka pro načítání receptů
            UlozNastaveni("eDefaultWeightUnit", App.DefaultWeightUnit)
            'Defaultní objemová jednotka pro načítání receptů
            UlozNastaveni("eDefaultCapacityUnit", App.DefaultCapacityUnit)

            'Nastavení formuláře
            SetINIFile(App.Path & "\eKucharka.ini", "WindowState", CStr(App.WindowState))

            SetINIFile(App.Path & "\eKucharka.ini", "WindowWidth", CType(FMain.Width, String))
            SetINIFile(App.Path & "\eKucharka.ini", "WindowHeight", CType(FMain.Height, String))
            SetINIFile(App.Path & "\eKucharka.ini", "WindowLeft", CType(FMain.Left, String))
            SetINIFile(App.Path & "\eKucharka.ini", "WindowTop", CType(FMain.Top, String))

            ' Closing the connection here means any later database call needs it reopened.
            CloseSQLConnection()

            If Err.Number <> 0 Then
                ShowError(CStr(Lng("ERR00005")), "ERGP00042", Right(aSettings, Len(aSettings) - 6), "", "")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Renders recipe IDRecipe into PreviewHtml(mType) using the template for mType: 1 preview, 2
    ''' master, 3 shopping-list print, 4 recipe print, 5 calendar, 6 day calendar. Template text is
    ''' read once into TemplatePreviewHtml(mType) and reused afterwards, even if the template
    ''' setting changes. Clearing PreviewHtml first means a failed load leaves "" rather than the
    ''' previous recipe.
    ''' </summary>
    Public Sub RecipePreviewHtm(ByVal IDRecipe As String, Optional ByVal mType As Integer = 1)
        Dim mError As Boolean
        Dim sString, sTmp As String
        Dim mSourceText As String = ""
        Dim mDiakritika As Boolean

        PreviewHtml(mType) = ""

        mError = False
        mDiakritika = True

        If TemplatePreviewHtml(mType) = "" Then

            Select Case mType
                Case 1
                    ' A missing preview template returns silently, while the other types show an
                    ' error before returning.
                    If Not File.Exists(App.Path & "\Templates\Preview\" & App.TemplatesPreview) Then
                        Exit Sub
                    End If
                    mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\Preview\" & App.TemplatesPreview, EncodeWin)
                    TemplatePreviewHtml(mType) = mSourceText
                Case 2
                    If File.Exists(App.Path & "\Templates\Master\" & App.TemplatesMaster) Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\Master\" & App.TemplatesMaster, EncodeWin)
                        TemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00025") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
                Case 3
                    If File.Exists(App.Path & "\Templates\PrintShoppingList\" & App.TemplatePrintShoppingList) Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\PrintShoppingList\" & App.TemplatePrintShoppingList, EncodeWin)
                        TemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00027") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
                Case 4
                    If File.Exists(App.Path & "\Templates\PrintRecipe\" & App.TemplatePrintRecipe) Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\PrintRecipe\" & App.TemplatePrintRecipe, EncodeWin)
                        TemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00026") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
                Case 5
                    If File.Exists(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintCallendar) Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintCallendar, EncodeWin)
                        TemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00050") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
                Case 6
                    If File.Exists(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintDayCallendar) Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\PrintCallendar\" & App.TemplatePrintDayCallendar, EncodeWin)
                        TemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00040") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
            End Select


        Else
            mSourceText = TemplatePreviewHtml(mType)
        End If

        ' OutputConvert True is passed for every preview type. A type with no matching case
        ' renders an empty string.
        PreviewHtml(mType) = eTemplateRecipes(mSourceText, IDRecipe, True)
    End Sub

    ''' <summary>
    ''' Prepares the tools, statistics or error page for index 0, 1 or 2. On the first call the raw
    ''' file is rendered against CashRecipeHtml.Id, and the rendered text replaces the cached
    ''' source. Every later call with a non-empty slot takes the Else branch, so each page is
    ''' rendered once per cache lifetime.
    ''' </summary>
    Public Sub OtherPreviewHtm(Optional ByVal mType As Integer = 0)
        Dim mError As Boolean
        Dim sString, sTmp As String
        Dim mSourceText As String = ""
        Dim mDiakritika As Boolean


        mError = False
        mDiakritika = True
        If OtherTemplatePreviewHtml(mType) = "" Then
            Select Case mType
                Case 0
                    If Not File.Exists(App.Path & "\Html\tools.htm") Then
                        Exit Sub
                    End If
                    mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Html\tools.htm", EncodeWin)
                    OtherTemplatePreviewHtml(mType) = mSourceText
                Case 1
                    If File.Exists(App.Path & "\Html\statistic.htm") Then
                        mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Html\statistic.htm", EncodeWin)
                        OtherTemplatePreviewHtml(mType) = mSourceText
                    Else
                        MsgBox(Lng("ERR00029") & " '" & Lng("SET00025") & "'." & vbCrLf & Lng("ERR00030") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        Exit Sub
                    End If
                Case 2
                    If Not File.Exists(App.Path & "\Html\error.htm") Then
                        Exit Sub
                    End If
                    mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Html\error.htm", EncodeWin)
                    OtherTemplatePreviewHtml(mType) = mSourceText
            End Select
            OtherTemplatePreviewHtml(mType) = eTemplateRecipes(mSourceText, CashRecipeHtml.Id, True)
        Else
            mSourceText = OtherTemplatePreviewHtml(mType)
        End If
    End Sub

    ''' <summary>
    ''' Exports recipes through an export template, with options from an optional .cfg file of the
    ''' same name. Output goes to Temp\Tmp1, as one file per recipe when MultipleRow is 0 or as
    ''' files of at most 50 rendered recipes otherwise. With IsCategoryQuery there is one pass per
    ''' category whose ID is at least 90, limited to rAdminSending = 1. Otherwise there is a single
    ''' pass over mSQLWhere. An optional sitemap XML per pass goes to Temp\Tmp2.
    ''' </summary>
    Public Sub nkExportContent(ByVal mTemplateName As String, ByVal mSQLWhere As String, Optional ByVal IsCategoryQuery As Boolean = False, Optional ByVal GenerateSiteMaps As Boolean = False)
        Dim iCounter As Integer
        Dim aCategory(3, 0) As String
        Dim mExtension As String
        Dim mMultipleRows As Boolean
        Dim mFileNameTemplate As String
        Dim mNewRow As Boolean
        Dim mNoDiacriticalSubject As Boolean
        Dim mNoDiacriticalFileName As Boolean
        Dim mPicturePath As String
        Dim mSQLString As String
        Dim mSQLDatabase As String
        Dim mCurrentFile As String = ""
        Dim mNoteBook As String = App.Path & "\Temp\Tmp1\"
        Dim aIds() As String
        Dim aMainId(,), aCategoryIds(,) As String
        Dim mCounter2, mTmp, mFileCounter As Long
        Dim i As Integer
        Dim mTmp1 As String = ""
        Dim mTmp2 As String
        Dim sTemplate As String
        Dim mFInfo As FInfo = My.Forms.FInfo

        mFInfo.Show()

        mFInfo.FInfoText.Text = Lng("EXP00002") & "..."
        mFInfo.Refresh()

        mSQLDatabase = ""

        ' Dir returns "" when the file is absent. VB treats "" as equal to Nothing for strings, so
        ' this test is true only when the file exists.
        If Dir(App.Path & "\Templates\Export\" & mTemplateName & ".cfg") <> Nothing Then
            ' CBool accepts "0"/"1" as well as "True"/"False", so either spelling works in the
            ' .cfg file.
            mNewRow = CBool(GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "NewRow", "0"))
            mFileNameTemplate = GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "Name", "")
            mExtension = GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "Extension", "txt")
            mNoDiacriticalSubject = CBool(GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "NoDiacriticalSubject", "0"))
            mNoDiacriticalFileName = CBool(GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "NoDiacriticalFileName", "0"))
            mPicturePath = GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "Picturepath", "")

            mMultipleRows = CBool(GetINIFile(App.Path & "\Templates\Export\" & mTemplateName & ".cfg", "MultipleRow", "1"))
        Else
            mNewRow = False
            mFileNameTemplate = "RecipeExport"
            mExtension = "txt"
            mNoDiacriticalSubject = False
            mNoDiacriticalFileName = False
            mPicturePath = ""

            mMultipleRows = True
        End If

        mSQLString = ""

        ' The template itself is read whatever the .cfg outcome, and this method has no Try, so a
        ' missing template throws to the caller.
        sTemplate = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\Export\" & mTemplateName, EncodeWin)

        ' aCategory starts with one empty entry. Without a category query the pass loop therefore
        ' runs exactly once, with empty category values.
        ReDim aCategory(3, 0)
        If IsCategoryQuery Then
            aCategoryIds = SelectSQLArrayExpanded("SELECT rID, rCategory, rParent_ID FROM Category Order BY rID")
            mTmp = -1
            For mCounter2 = 0 To UBound(aCategoryIds, 2)
                ' Only categories with ID 90 or above are exported. Each entry stores the filter
                ' text, the localized name, the ID and the parent ID.
                If CType(aCategoryIds(0, mCounter2), Integer) >= 90 Then
                    mTmp = mTmp + 1
                    ReDim Preserve aCategory(3, mTmp)
                    aCategory(0, mTmp) = "rCategory_ID = " & aCategoryIds(0, mCounter2)
                    aCategory(1, mTmp) = Lng(aCategoryIds(1, mCounter2))
                    aCategory(2, mTmp) = aCategoryIds(0, mCounter2)
                    aCategory(3, mTmp) = aCategoryIds(2, mCounter2)
                End If
            Next mCounter2
        End If

        mFInfo.FInfoText.Text = Lng("EXP00001") & "..."
        mFInfo.Refresh()

        For iCounter = 0 To UBound(aCategory, 2)
            ' The sitemap text restarts with its XML header on every pass.
            mTmp1 = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf & "<urlset xmlns=""http://www.sitemaps.org/schemas/sitemap/0.9"">"
            mSQLDatabase = ""
            If IsCategoryQuery Then
                mFInfo.FProgress.Maximum = CInt(SelectSQL("SELECT count(rID) FROM Recipe WHERE " & aCategory(0, iCounter) & " AND rAdminSending = 1"))
                aIds = SelectSQLArray("SELECT rID FROM Recipe WHERE " & aCategory(0, iCounter) & " AND rAdminSending = 1 " & mSQLWhere)
            Else
                ' When mSQLWhere contains ORDER, the count query uses only the text before it. For
                ' example, "rCategory_ID=5 ORDER BY rName" is counted with "rCategory_ID=5 ".
                If InStr(UCase(mSQLWhere), "ORDER") > 0 Then
                    mFInfo.FProgress.Maximum = CInt(SelectSQL("SELECT count(rID) FROM Recipe WHERE " & Left(mSQLWhere, CType(InStr(UCase(mSQLWhere), "ORDER"), Integer) - 1)))
                Else
                    mFInfo.FProgress.Maximum = CInt(SelectSQL("SELECT count(rID) FROM Recipe WHERE " & mSQLWhere))
                End If
                aIds = SelectSQLArray("SELECT rID FROM Recipe WHERE " & mSQLWhere)
            End If
            mFileCounter = 0
            mFInfo.FProgress.Value = 0
            mTmp2 = ""
            mCounter2 = 0
            i = 0
            ' mFileCounter drives the progress display, and mCounter2 counts recipes in the
            ' current batch. mTmp2 keeps the first ID of the pass, which is used later to render
            ' batch file names.
            For mIndexIds As Long = 0 To UBound(aIds)
                mFileCounter = mFileCounter + 1
                mCounter2 = mCounter2 + 1
                mFInfo.FInfoText.Text = Lng("EXP00001") & "(" & mFileCounter & ")..."
                InfoRepainted(CType(mFileCounter, Integer))
                If mTmp2 = "" Then mTmp2 = aIds(mIndexIds)
                ' The picture copies and the single-file name below read CashRecipeHtml, so they
                ' see whatever recipe that variable holds after this rendering call.
                mSQLDatabase = mSQLDatabase & eTemplateRecipes(sTemplate, aIds(mIndexIds), False) & vbCrLf
                If Not mMultipleRows Then
                    ' The name template is rendered with diacritics removed, spaces and slashes
                    ' stripped, and the result lowercased. A backslash in it creates a subfolder:
                    ' for the name "soups\tomato", the file is Temp\Tmp1\soups\tomato.<ext> and
                    ' the folder Temp\Tmp1\soups\ is created if absent.
                    mNoteBook = LCase(ReplacedString(ReplacedString(eTemplateRecipes(mFileNameTemplate, CashRecipeHtml.Id, False, False), " ", ""), "/", ""))
                    mCurrentFile = App.Path & "\Temp\Tmp1\" & mNoteBook & "." & mExtension
                    mNoteBook = App.Path & "\Temp\Tmp1\" & Left(mNoteBook, InStrRev(mNoteBook, "\"))
                    If Not Directory.Exists(mNoteBook) Then MkDir(mNoteBook)
                End If
                'Kopija obrázku a výtěžku
                If CashRecipeHtml.Picture <> "" And mPicturePath <> "" Then
                    If Not Directory.Exists(mNoteBook) Then MkDir(mNoteBook)
                    If Not Directory.Exists(mNoteBook & "\" & App.PicturesPath & "\") Then MkDir(mNoteBook & "\" & App.PicturesPath & "\")
                    ' Main and author pictures are copied only when Picturepath is configured and
                    ' the source file exists. They go to a Pictures subfolder under mNoteBook,
                    ' which at this point is the folder last assigned to it.
                    If File.Exists(App.Path & "\" & App.PicturesPath & "\Main\" & CashRecipeHtml.Picture) Then
                        FileCopy(App.Path & "\" & App.PicturesPath & "\Main\" & CashRecipeHtml.Picture, mNoteBook & "\" & App.PicturesPath & "\" & CashRecipeHtml.Picture)
                    End If
                End If
                If CashRecipeHtml.PictureAuthor <> "" And mPicturePath <> "" Then
                    If Not Directory.Exists(mNoteBook) Then MkDir(mNoteBook)
                    If Not Directory.Exists(mNoteBook & "\" & App.PicturesPath & "\") Then MkDir(mNoteBook & "\" & App.PicturesPath & "\")
                    If File.Exists(App.Path & "\" & App.PicturesPath & "\Author\" & CashRecipeHtml.PictureAuthor) Then
                        FileCopy(App.Path & "\" & App.PicturesPath & "\Author\" & CashRecipeHtml.PictureAuthor, mNoteBook & "\" & App.PicturesPath & "\" & CashRecipeHtml.PictureAuthor)
                    End If
                End If
                ' In single-file mode each recipe is written immediately, overwriting a file of
                ' the same name, and the accumulator is cleared.
                If Not mMultipleRows Then
                    If mSQLDatabase <> "" Then My.Computer.FileSystem.WriteAllText(mCurrentFile, mSQLDatabase, False, EncodeWin)
                    mSQLDatabase = ""
                End If
                ' After 50 recipes the accumulated text, without its last CRLF, is written to
                ' "<base>_<i>.<ext>" and the counters reset. The literal name
                ' "recipe_n_<EK_CATEGORY>" gives the base recipe_n_<category ID>; any other name
                ' is rendered for the pass's first recipe. For example, 120 recipes give _0 and _1
                ' here and _2, holding 20 recipes, after the loop.
                If mMultipleRows And mCounter2 >= 50 And mSQLDatabase <> "" Then
                    mSQLDatabase = RemoveLastSeparator(mSQLDatabase, vbCrLf)
                    If mFileNameTemplate = "recipe_n_<EK_CATEGORY>" Then
                        mNoteBook = App.Path & "\Temp\Tmp1\" & LCase(ReplacedString(ReplacedString("recipe_n_" & aCategory(2, iCounter), " ", ""), "/", ""))
                    Else
                        mNoteBook = App.Path & "\Temp\Tmp1\" & LCase(ReplacedString(ReplacedString(eTemplateRecipes(mFileNameTemplate, mTmp2, False, False), " ", ""), "/", ""))
                    End If

                    My.Computer.FileSystem.WriteAllText(mNoteBook & "_" & CStr(i) & "." & mExtension, mSQLDatabase, False, EncodeWin)
                    mSQLDatabase = ""
                    mCounter2 = 0
                    i = i + 1
                End If
                ' Each exported recipe adds one sitemap url element carrying the category ID,
                ' CashRecipeHtml.Id and today's date as yyyy-MM-dd.
                If GenerateSiteMaps Then
                    mTmp1 = mTmp1 & vbCrLf & "<url>" & vbCrLf & "<loc>http://www.cookbook-server.example/recipe.php?category=" & aCategory(2, iCounter) & "&amp;idrecipe=" & CashRecipeHtml.Id & "</loc>"
                    mTmp1 = mTmp1 & vbCrLf & "<lastmod>" & Year(Now()) & "-" & DoplnZnak(Month(Now()), "0", 2) & "-" & DoplnZnak(DateAndTime.Day(Now()), "0", 2) & "</lastmod>"
                    mTmp1 = mTmp1 & vbCrLf & "<changefreq>always</changefreq>"
                    mTmp1 = mTmp1 & vbCrLf & "</url>"
                End If
            Next
            If GenerateSiteMaps Then mTmp1 = mTmp1 & vbCrLf & "</urlset>"
            ' Whatever remains after the last full batch is written with the next file number.
            ' Single-file mode has already written everything.
            If mMultipleRows Then
                mSQLDatabase = RemoveLastSeparator(mSQLDatabase, vbCrLf)
                If mFileNameTemplate = "recipe_n_<EK_CATEGORY>" Then
                    mNoteBook = App.Path & "\Temp\Tmp1\" & LCase(ReplacedString(ReplacedString("recipe_n_" & aCategory(2, iCounter), " ", ""), "/", ""))
                Else
                    mNoteBook = App.Path & "\Temp\Tmp1\" & LCase(ReplacedString(ReplacedString(eTemplateRecipes(mFileNameTemplate, mTmp2, False, False), " ", ""), "/", ""))
                End If

                If mSQLDatabase <> "" And mMultipleRows Then
                    My.Computer.FileSystem.WriteAllText(mNoteBook & "_" & CStr(i) & "." & mExtension, mSQLDatabase, False, EncodeWin)
                End If
            End If
            ' One sitemap file is written per pass, named with the category ID, which is empty in
            ' the non-category pass. It is encoded as UTF-8 to match its XML declaration.
            If GenerateSiteMaps Then My.Computer.FileSystem.WriteAllText(App.Path & "\Temp\Tmp2\sitemap" & aCategory(2, iCounter) & ".xml", mTmp1, False, System.Text.Encoding.UTF8)
        Next
        mFInfo.Close()
        mFInfo = Nothing
    End Sub

    ''' <summary>
    ''' Renders the preview with a fixed tag list that maps Czech and English tag names to field
    ''' keys for HtmlPolozka. The preview template is forced to czech\Styl1.htm. The cache slot
    ''' TemplatePreviewHtml(1) is shared with RecipePreviewHtm type 1, so whichever fills it first
    ''' decides the text both of them use.
    ''' </summary>
    Public Sub RecipePreviewHtm1(ByVal IDRecipe As String)
        Dim mError As Boolean
        Dim sString, sTmp, mSourceText As String
        Dim mDiakritika As Boolean

        PreviewHtml(1) = ""

        mError = False
        mDiakritika = True
        sString = ""

        App.TemplatesPreview = "czech\Styl1.htm"

        If TemplatePreviewHtml(1) = "" Then

            mSourceText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\Preview\" & App.TemplatesPreview, EncodeWin)
            'Ukládání načteného přepisu do paměti kvůli urychlení načítání.
            TemplatePreviewHtml(1) = mSourceText
        Else
            mSourceText = TemplatePreviewHtml(1)
        End If

        If sString <> "" Then
            sString = sString & vbCrLf
        End If
        ' Each pass takes the first "<EK_" up to the next ">" inclusive and upper-cases it, so
        ' "<EK_Nazev>" also matches "<EK_NAZEV>". A "<EK_" with no closing ">" ends the loop.
        While InStr(mSourceText, "<EK_") <> 0
            If InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") <> 0 Then
                sTmp = UCase(Mid(mSourceText, InStr(mSourceText, "<EK_"), InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") - InStr(mSourceText, "<EK_") + 1))
                ' Each matched tag appends the text before it plus its value. A tag not in the
                ' list appends nothing, and the text before it is dropped too, because the source
                ' is cut past its ">" either way.
                If sTmp = "<EK_NAZEV>" Then
                    'odebrání textu před tagem a přidání do přepisu
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rName", IDRecipe, True)
                ElseIf sTmp = "<EK_POCETOSOB>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rBodyCount", IDRecipe, True)
                ElseIf sTmp = "<EK_CATEGORY>" Or sTmp = "<EK_KATEGORIE>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rCategory", IDRecipe, True)
                ElseIf sTmp = "<EK_SUROVINY>" Or sTmp = "<EK_INGREDIENTS>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("Suroviny", IDRecipe, True)
                ElseIf sTmp = "<EK_SUROVINY1>" Or sTmp = "<EK_INGREDIENTS1>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("Suroviny1", IDRecipe, True)
                ElseIf sTmp = "<EK_SUROVINY2>" Or sTmp = "<EK_INGREDIENTS2>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("Suroviny2", IDRecipe, True)
                ElseIf sTmp = "<EK_AUTOR>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rAuthor", IDRecipe, True)
                ElseIf sTmp = "<EK_KATEGORIE>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & TypKategorie(HtmlPolozka("rCategory_ID", IDRecipe, True))
                ElseIf sTmp = "<EK_POSTUP>" Or sTmp = "<EK_PROCEDURES>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("Postup", IDRecipe, True)
                ElseIf sTmp = "<EK_CASOVANAROCNOST>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rTime", IDRecipe, True)
                ElseIf sTmp = "<EK_NAROCNOST>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rDifficulty", IDRecipe, True)
                ElseIf sTmp = "<EK_VYZKOUSENO>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rVerifing", IDRecipe, True)
                ElseIf sTmp = "<EK_OVERENO>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rIsCheck", IDRecipe, True)
                ElseIf sTmp = "<EK_ODESLANO>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rSending", IDRecipe, True)
                ElseIf sTmp = "<EK_PUVOD>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rOrigin", IDRecipe, True)
                ElseIf sTmp = "<EK_HODNOCENI>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HodnoceniKonverze(HtmlPolozka("rRating", IDRecipe, True))
                ElseIf sTmp = "<EK_POZNAMKA>" Or sTmp = "<EK_NOTE>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rNote", IDRecipe, True)
                ElseIf sTmp = "<EK_OBRAZEK>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rPicture", IDRecipe, True)
                ElseIf sTmp = "<EK_OBRAZEKAUTOR>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rPictureAuthor", IDRecipe, True)
                ElseIf sTmp = "<EK_WWW>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rWww", IDRecipe, True)
                ElseIf sTmp = "<EK_NEPREPOCITAVAT>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rNoConversion", IDRecipe, True)
                ElseIf sTmp = "<EK_OBLIBENY>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rFavourite", IDRecipe, True)
                ElseIf sTmp = "<EK_BIO>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rIsBio", IDRecipe, True)
                ElseIf sTmp = "<EK_DATUM>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rDate", IDRecipe, True)
                ElseIf sTmp = "<EK_AKTUALNET>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rActualNet", IDRecipe, True)
                ElseIf sTmp = "<EK_ZEME>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rCountry", IDRecipe, True)
                ElseIf sTmp = "<EK_VIDEO>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rVideo", IDRecipe, True)
                ElseIf sTmp = "<EK_VLASTNIPOLOZKA1>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rUserItem1", IDRecipe, True)
                ElseIf sTmp = "<EK_VLASTNIPOLOZKA2>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rUserItem2", IDRecipe, True)
                ElseIf sTmp = "<EK_VLASTNIPOLOZKA3>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("rUserItem3", IDRecipe, True)
                ElseIf sTmp = "<EK_SIZE>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & CType(App.TemplateMasterSize, String)
                ElseIf sTmp = "<EK_VERSION>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("EKVersion", IDRecipe, True)
                ElseIf sTmp = "<EK_ID>" Then
                    sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & IDRecipe
                End If
            Else
                Exit While
            End If
            ' This removes everything through the first ">" after the tag start, so the next pass
            ' begins just after the tag.
            mSourceText = Right(mSourceText, Len(mSourceText) - InStr(InStr(mSourceText, "<EK_"), mSourceText, ">"))
        End While
        ' Trailing text is appended only when something was rendered, so a template without
        ' recognized tags leaves PreviewHtml(1) empty.
        If sString <> "" Then
            sString = sString & mSourceText
        End If
        PreviewHtml(1) = sString
        If Err.Number <> 0 Then
            ShowError(CStr(Lng("ERR00008")), "ERGP63593", Err.Description, Err.LastDllError, CStr(Err.Number))
            Err.Clear()
        End If

    End Sub

    ''' <summary>
    ''' Replaces each &lt;EK_name&gt; tag with HtmlPolozka("r" &amp; name in lowercase), so
    ''' "&lt;EK_Name&gt;" asks for "rname" and "&lt;EK_ID&gt;" for "rid". Literal text between tags
    ''' is kept, and a "&lt;EK_" with no closing "&gt;" stops the scan, with the rest appended
    ''' unchanged. With mDiacritic False, only the inserted values pass through mRemoveDiacritics,
    ''' not the template text.
    ''' </summary>
    Public Function eTemplateRecipes(ByVal mSourceText As String, ByVal mIDRecipe As String, ByVal OutputConvert As Boolean, Optional ByVal mDiacritic As Boolean = True) As String
        Dim sTmp As String
        Dim sString As String = ""
        While InStr(mSourceText, "<EK_") <> 0
            If InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") = 0 Then Exit While
            ' Worked example: for "<EK_Name>" at position 1 with ">" at 9, Mid takes 8 characters,
            ' "<EK_Name", which lowercases to "<ek_name". Dropping the 4-character prefix leaves
            ' "name".
            sTmp = LCase(Mid(mSourceText, InStr(mSourceText, "<EK_"), InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") - InStr(mSourceText, "<EK_")))
            sTmp = Right(sTmp, Len(sTmp) - 4)
            If mDiacritic = False Then
                sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & mRemoveDiacritics(HtmlPolozka("r" & sTmp, mIDRecipe, OutputConvert))
            Else
                sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka("r" & sTmp, mIDRecipe, OutputConvert)
            End If
            mSourceText = Right(mSourceText, Len(mSourceText) - InStr(InStr(mSourceText, "<EK_"), mSourceText, ">"))
        End While

        sTmp = sString & mSourceText

        eTemplateRecipes = sTmp
        If sTmp = "" Then eTemplateRecipes = mSourceText

        If Err.Number <> 0 Then
            ShowError(CStr(Lng("ERR00008")), "ERGP63593", Err.Description, Err.LastDllError, CStr(Err.Number))
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Uses the same tag scan as eTemplateRecipes, but the lowercased name is passed to
    ''' HtmlPolozka2 without an "r" prefix or recipe ID. For example, "&lt;EK_COUNT&gt;" asks for
    ''' "count".
    ''' </summary>
    Public Function eTemplateStatistic(ByVal mSourceText As String) As String
        Dim sTmp As String
        Dim sString As String = ""
        While InStr(mSourceText, "<EK_") <> 0

            If InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") = 0 Then Exit While
            sTmp = LCase(Mid(mSourceText, InStr(mSourceText, "<EK_"), InStr(InStr(mSourceText, "<EK_"), mSourceText, ">") - InStr(mSourceText, "<EK_")))

            sTmp = Right(sTmp, Len(sTmp) - 4)
            sString = sString & Left(mSourceText, CType(InStr(mSourceText, "<EK_") - 1, Integer)) & HtmlPolozka2(sTmp)
            mSourceText = Right(mSourceText, Len(mSourceText) - InStr(InStr(mSourceText, "<EK_"), mSourceText, ">"))

        End While

        sTmp = sString & mSourceText

        eTemplateStatistic = sTmp
        If sTmp = "" Then eTemplateStatistic = mSourceText

        If Err.Number <> 0 Then
            ShowError(CStr(Lng("ERR00008")), "ERGP63593", Err.Description, Err.LastDllError, CStr(Err.Number))
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Builds the filter tree. Each node's Tag holds an SQL condition on alias A, or a marker such
    ''' as "AllCategory" or "LastSearch". Categories come sorted by parent, so top-level rows
    ''' (parent 0) are added first under "Category0", and every child then finds its parent node.
    ''' Children are attached only beneath top-level categories.
    ''' </summary>
    Public Sub LoadingTreeCategory(ByVal mStrom As TreeView)
        Dim mOldVyber(1) As String
        Dim aTreeNode() As TreeNode
        Dim aUserFields() As String
        Dim iCounter1, iCounter2, iTMP As Integer
        Dim aNodes(,) As String


        'Přidání kategorii
        iTMP = 0 : mOldVyber(0) = "" : mOldVyber(1) = ""
        aNodes = SelectSQLArrayExpanded("SELECT rID,rCategory,rParent_ID FROM Category ORDER BY rParent_ID ASC, rPositions ASC")
        mStrom.Nodes.Add("Category0", Lng("MAI00103"), 0, 1)
        mStrom.Nodes.Item("Category0").Tag = "AllCategory"
        For iCounter1 = 0 To UBound(aNodes, 2)
            If aNodes(2, iCounter1) = "0" Then
                'Pokud se jedná o rodičovksý uzel (kategorí první úrovně)
                mStrom.Nodes.Item("Category0").Nodes.Add("Category" & aNodes(0, iCounter1), Lng(aNodes(1, iCounter1)), 0, 1)
                mStrom.Nodes.Item("Category0").Nodes.Item("Category" & aNodes(0, iCounter1)).Tag = "A.rCategory_ID = " & aNodes(0, iCounter1)
            Else
                'Pokud se jedná o potomka kategorí
                If iTMP < CType(aNodes(2, iCounter1), Integer) Then
                    If mOldVyber(1) <> "" Or mOldVyber(0) <> "" Then
                        mStrom.Nodes.Item("Category0").Nodes.Item("Category" & mOldVyber(1)).Tag = "A.rCategory_ID in (" & RemoveLastSeparator(mOldVyber(0), ", ") & ")"
                    End If
                    mOldVyber(0) = ""
                    mOldVyber(1) = aNodes(2, iCounter1)
                    iTMP = CType(aNodes(2, iCounter1), Integer)
                End If
                mOldVyber(0) = mOldVyber(0) & aNodes(0, iCounter1) & ", "
                mStrom.Nodes.Item("Category0").Nodes.Item("Category" & aNodes(2, iCounter1)).Nodes.Add("Category" & aNodes(0, iCounter1), Lng(aNodes(1, iCounter1)), 0, 1)

                mStrom.Nodes.Item("Category0").Nodes.Item("Category" & aNodes(2, iCounter1)).Nodes.Item("Category" & aNodes(0, iCounter1)).Tag = "A.rCategory_ID = " & aNodes(0, iCounter1)

            End If
        Next iCounter1
        ' The last parent group has no following row to trigger the flush, so it is written here.
        If mOldVyber(1) <> "" Then mStrom.Nodes.Item("Category0").Nodes.Item("Category" & mOldVyber(1)).Tag = "A.rCategory_ID in (" & RemoveLastSeparator(mOldVyber(0), ", ") & ")"

        'Přidání hodnocení
        mStrom.Nodes.Add("Rating0", Lng("MAI00114"), 2, 2)
        ' Rating nodes 1 to 5 show one to five asterisks made by DoplnZnak, with images 3 to 7.
        ' Each filters on an exact rating.
        For iCounter1 = 1 To 5
            mStrom.Nodes.Item("Rating0").Nodes.Add("Rating" & iCounter1, DoplnZnak("", "*", iCounter1), iCounter1 + 2, iCounter1 + 2)
            mStrom.Nodes.Item("Rating0").Nodes.Item("Rating" & iCounter1).Tag = "A.rRating = " & iCounter1
        Next iCounter1

        'Přidání časové náročnosti
        mStrom.Nodes.Add("Time0", Lng("MAI00105"), 8, 8)
        ' Time ranges 1 to 5 are cumulative upper bounds (below 11, 31, 61, 91 and 121), so a time
        ' of 25 matches nodes 2 to 5. Node 6 covers values above 120. A zero time matches none.
        For iCounter1 = 1 To 6
            mStrom.Nodes.Item("Time0").Nodes.Add("Time" & iCounter1, Lng("TIM0000" & iCounter1), iCounter1 + 8, iCounter1 + 8)
            Select Case iCounter1
                Case 1
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime < 11 AND A.rTime > 0"
                Case 2
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime < 31 AND A.rTime > 0"
                Case 3
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime < 61 AND A.rTime > 0"
                Case 4
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime < 91 AND A.rTime > 0"
                Case 5
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime < 121 AND A.rTime > 0"
                Case Else
                    mStrom.Nodes.Item("Time0").Nodes.Item("Time" & iCounter1).Tag = "A.rTime > 120 AND A.rTime > 0"
            End Select
        Next iCounter1

        'Přidání náročnosti
        mStrom.Nodes.Add("Difficulty0", Lng("MAI00106"), 15, 15)
        For iCounter1 = 1 To 3
            mStrom.Nodes.Item("Difficulty0").Nodes.Add("Difficulty" & iCounter1, Lng("DIF0000" & iCounter1), iCounter1 + 15, iCounter1 + 15)
            mStrom.Nodes.Item("Difficulty0").Nodes.Item("Difficulty" & iCounter1).Tag = "A.rDifficulty=" & iCounter1
        Next iCounter1
        'Přidání oblíbených receptů
        mStrom.Nodes.Add("Favorite", Lng("MAI00116"), 19, 19)
        mStrom.Nodes.Item("Favorite").Tag = "A.rFavourite=1"

        'Nové recepty
        mStrom.Nodes.Add("New", Lng("MAI00117"), 20, 20)
        ' Recipes count as new when rDate is greater than today's eDateToInteger value minus
        ' App.NovyReceptMaxDni (default 10). The condition is fixed when the tree is built.
        mStrom.Nodes.Item("New").Tag = "A.rDate > " & eDateToInteger(Now) - App.NovyReceptMaxDni

        'Přidání posledních importů
        mStrom.Nodes.Add("LastImport", Lng("MAI00118"), 21, 21)
        mStrom.Nodes.Item("LastImport").Tag = "A.rActualNet=1"

        'Výsledky posledního vyhledávání
        mStrom.Nodes.Add("LastSearch", Lng("MAI00115"), 22, 22)
        mStrom.Nodes.Item("LastSearch").Tag = "LastSearch"

        'Chybné recepty
        mStrom.Nodes.Add("ErrorRecipe", Lng("MAI00142"), 23, 23)
        mStrom.Nodes.Item("ErrorRecipe").Tag = "A.rIsErrorRecipe=1"

        'Přidaní uživatelských políček
        If App.UserFieldDefVisible1 Then
            ' For each visible user field, the root node "UserFieldsN_0" filters on all of that
            ' field's IDs through mWriteUserFieldsSQL. Each row is then placed by mInsertNode.
            ' aTreeNode(0) holds the root, so entries whose parent is 0 or missing can attach
            ' beneath it.
            aNodes = SelectSQLArrayExpanded("SELECT rID, rName, rParent_ID FROM UserFields WHERE rUserDefItem = 1 ORDER BY rParent_ID ASC, rPositions ASC")
            ReDim aTreeNode(0)
            aTreeNode(0) = mStrom.Nodes.Add("UserFields1_0", App.UserFieldDefName1, 24, 24)
            ReDim aUserFields(0)
            aUserFields = SelectSQLArray("SELECT rID FROM UserFields WHERE rUserDefItem = 1")
            mStrom.Nodes.Item("UserFields1_0").Tag = (mWriteUserFieldsSQL(1, aUserFields))
            For iCounter1 = 0 To UBound(aNodes, 2)
                mInsertNode(aNodes(1, iCounter1), CType(aNodes(0, iCounter1), Integer), CType(aNodes(2, iCounter1), Integer), aTreeNode, 1, mStrom, "UserFields1_", 24)
            Next
        End If

        If App.UserFieldDefVisible2 Then
            aNodes = SelectSQLArrayExpanded("SELECT rID, rName, rParent_ID FROM UserFields WHERE rUserDefItem = 2 ORDER BY rParent_ID ASC, rPositions ASC")
            ReDim aTreeNode(0)
            aTreeNode(0) = mStrom.Nodes.Add("UserFields2_0", App.UserFieldDefName2, 25, 25)
            ReDim aUserFields(0)
            aUserFields = SelectSQLArray("SELECT rID FROM UserFields WHERE rUserDefItem = 2")
            mStrom.Nodes.Item("UserFields2_0").Tag = (mWriteUserFieldsSQL(2, aUserFields))
            For iCounter1 = 0 To UBound(aNodes, 2)
                mInsertNode(aNodes(1, iCounter1), CType(aNodes(0, iCounter1), Integer), CType(aNodes(2, iCounter1), Integer), aTreeNode, 2, mStrom, "UserFields2_", 25)
            Next
        End If

        If App.UserFieldDefVisible3 Then
            aNodes = SelectSQLArrayExpanded("SELECT rID, rName, rParent_ID FROM UserFields WHERE rUserDefItem = 3 ORDER BY rParent_ID ASC, rPositions ASC")
            ReDim aTreeNode(0)
            aTreeNode(0) = mStrom.Nodes.Add("UserFields3_0", App.UserFieldDefName3, 26, 26)
            ReDim aUserFields(0)
            aUserFields = SelectSQLArray("SELECT rID FROM UserFields WHERE rUserDefItem = 3")
            mStrom.Nodes.Item("UserFields3_0").Tag = (mWriteUserFieldsSQL(3, aUserFields))
            For iCounter1 = 0 To UBound(aNodes, 2)
                mInsertNode(aNodes(1, iCounter1), CInt(aNodes(0, iCounter1)), CInt(aNodes(2, iCounter1)), aTreeNode, 3, mStrom, "UserFields3_", 26)
            Next
        End If

        If Err.Number <> 0 Then
            ShowError(CStr(Lng("ERR00004")), "ERGP70855", Err.Description, Err.LastDllError, CStr(Err.Number))
            Err.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds MyOmezeni from the App constraint flags joined with AND and prefixed by
    ''' BasicConstraints. Example: Verifing and IsBio on, basic "A.rFavourite=1" and hidden recipes
    ''' not shown give "A.rFavourite=1 AND A.rVerifing=1 AND A.rIsBio=1 AND A.rIsErrorRecipe=0".
    ''' SaveQuickSearch also copies the result to DefaultOmezeni, which SetSettingsApp stores.
    ''' </summary>
    Public Sub ChangeDefaultConstraints(ByVal BasicConstraints As String, ByVal mShowHiddenRecipes As Boolean, ByVal SaveQuickSearch As Boolean, ByVal mTextBox As TextBox)
        Dim mFMain As FMain
        Dim mOmezeni As String

        mFMain = New FMain
        mOmezeni = ""
        If App.OmezeniVerifing Then mOmezeni = mOmezeni & "A.rVerifing=1 AND "
        If App.OmezeniCheck Then mOmezeni = mOmezeni & "A.rCheck=1 AND "
        If App.OmezeniIsBio Then mOmezeni = mOmezeni & "A.rIsBio=1 AND "
        ' The own-recipes filter compares rOwner_ID with this install's App.Ekucharka_ID.
        If App.OmezeniSelf Then mOmezeni = mOmezeni & "A.rOwner_ID='" & App.Ekucharka_ID & "' AND "
        If App.OmezeniIsPicture Then mOmezeni = mOmezeni & "A.rPicture IS NOT NULL AND "
        If App.OmezeniSubCategory > 0 Then mOmezeni = mOmezeni & "A.rSubCategory_ID=" & CType(App.OmezeniSubCategory, String) & " AND "
        ' Error recipes are excluded unless hidden recipes are requested or the basic constraint
        ' already asks for A.rIsErrorRecipe=1, since adding both conditions would match nothing.
        If mShowHiddenRecipes = False And InStr(BasicConstraints, "A.rIsErrorRecipe=1") = 0 Then mOmezeni = mOmezeni & "A.rIsErrorRecipe=0 AND "
        If mOmezeni <> "" Then
            ' RightDel removes the trailing " AND " left by the last appended condition.
            mOmezeni = RightDel(mOmezeni, " AND ")
            If BasicConstraints <> "" Then mOmezeni = BasicConstraints & " AND " & mOmezeni
        Else
            If BasicConstraints <> "" Then mOmezeni = BasicConstraints
        End If
        ' The denied-ingredient subquery is rebuilt only when that option is on and the list is
        ' not empty. Otherwise ZakazaneSurovinySQL keeps its previous value. SplitSearch turns the
        ' list into conditions on I.rCaption.
        If App.OmezeniNoIngredients And App.ZakazaneSuroviny <> "" Then App.ZakazaneSurovinySQL = "NOT EXISTS (SELECT 1 FROM Ingredients I WHERE I.rRecipe_ID = A.rID AND (" & SplitSearch(App.ZakazaneSuroviny, "I.rCaption", True) & "))"
        ' ActivateSearch is called on a separate new FMain instance, with True when a quick search
        ' text is pending.
        If App.QuickOmezeni2 <> "" Then
            mFMain.ActivateSearch(True, mTextBox)
        Else
            mFMain.ActivateSearch(False, mTextBox)
        End If
        If SaveQuickSearch = True Then
            App.DefaultOmezeni = mOmezeni
        End If
        MyOmezeni = mOmezeni
        mFMain = Nothing
    End Sub

    ''' <summary>
    ''' Returns the Settings value for a key. A value that is empty or "ERROR" returns the default,
    ''' so an explicitly stored empty value looks the same as a missing key.
    ''' </summary>
    Public Function NactiNastaveni(ByVal mField As String, ByVal mDefaultValue As String) As String
        Dim aNastaveni As String
        aNastaveni = SelectSQL("Select ValueN FROM Settings WHERE NameN='" & mField & "'")
        If aNastaveni = "" Or aNastaveni = "ERROR" Then
            NactiNastaveni = mDefaultValue
        Else
            NactiNastaveni = aNastaveni
            aNastaveni = Nothing
        End If
    End Function

    ''' <summary>
    ''' Inserts the key when the count is "0" and updates it otherwise. Any other count text,
    ''' including "ERROR", takes the update path. Returns True only when ExecuteSQL reports "OK".
    ''' The count and insert format the key with SaveField, while the update quotes it directly
    ''' after turning "¯" back into "'".
    ''' </summary>
    Public Function UlozNastaveni(ByVal mField As String, ByVal mValue As String) As Boolean
        Dim aNastaveni As String
        aNastaveni = SelectSQL("SELECT Count(*) FROM Settings WHERE NameN=" & SaveField(mField, 0))
        If aNastaveni = "0" Then
            aNastaveni = ExecuteSQL("INSERT INTO Settings (NameN, ValueN) VALUES (" & SaveField(mField, 0) & "," & SaveField(mValue, 0) & ")", "")
            If aNastaveni = "OK" Then
                UlozNastaveni = True
            Else
                UlozNastaveni = False
            End If
        Else
            aNastaveni = ExecuteSQL("UPDATE Settings SET ValueN=" & SaveField(mValue, 0) & " WHERE NameN='" & ReplacedString(mField, "¯", "'") & "'", "")
            If aNastaveni = "OK" Then
                UlozNastaveni = True
            Else
                UlozNastaveni = False
            End If
        End If
        aNastaveni = Nothing
    End Function

    ''' <summary>
    ''' Lists top-level categories by position. A category that has children is shown as a
    ''' "———name———" header followed by its children's localized names; a childless one is shown
    ''' directly. Item indexes therefore do not map one-to-one to category IDs.
    ''' </summary>
    Public Sub NacteniKategorie(ByVal mSeznam As ComboBox, Optional ByVal mFirstIsNull As Boolean = False)
        Dim aSeznam(,) As String
        Dim aTmp() As String
        Dim iCounter1, iCounter2 As Integer

        'Přidání kategorii
        aSeznam = SelectSQLArrayExpanded("SELECT rID,rCategory,rParent_ID FROM Category WHERE rParent_ID = 0 ORDER BY rPositions ASC")

        mSeznam.Items.Clear()
        If mFirstIsNull = True Then
            mSeznam.Items.Add("")
        End If
        For iCounter1 = 0 To UBound(aSeznam, 2)
            ' One count query per top-level category decides whether it becomes a header.
            If SelectSQL("SELECT count(rID) FROM Category WHERE rParent_ID=" & aSeznam(0, iCounter1)) <> "0" Then
                mSeznam.Items.Add("———" & Lng(aSeznam(1, iCounter1)) & "———")
                aTmp = SelectSQLArray("SELECT rCategory FROM Category WHERE rParent_ID = " & aSeznam(0, iCounter1) & " ORDER BY rPositions ASC")
                For iCounter2 = 0 To UBound(aTmp)
                    mSeznam.Items.Add(Lng(aTmp(iCounter2)))
                Next iCounter2
            Else
                mSeznam.Items.Add(Lng(aSeznam(1, iCounter1)))
            End If
        Next iCounter1
    End Sub

    Public Sub NacteniSubKategorie(ByVal mSeznam As ComboBox)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        ' Subcategory captions are localized through Lng and listed in rID order.
        aSeznam = SelectSQLArray("SELECT rCaption FROM SubCategory ORDER BY rID ASC")
        mSeznam.Items.Clear()
        For iCounter1 = 0 To UBound(aSeznam)
            mSeznam.Items.Add(Lng(aSeznam(iCounter1)))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' The three entries line up with FSGridStyle.SelectedIndex: 1 is picture mode and 2 is the
    ''' style in which column widths are saved.
    ''' </summary>
    Public Sub NacteniStyluGridu(ByVal mSeznam As ComboBox)
        mSeznam.Items.Clear()
        mSeznam.Items.Add(Lng("MAI00160"))
        mSeznam.Items.Add(Lng("MAI00161"))
        mSeznam.Items.Add(Lng("MAI00162"))
    End Sub

    Public Sub NacteniJednotek(ByVal mSeznam As ComboBox)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        ' GROUP BY makes each unit used by recipes appear once. Blank units are skipped.
        aSeznam = SelectSQLArray("SELECT A.rUnit FROM Recipe A GROUP BY A.rUnit ORDER BY A.rUnit ASC")
        mSeznam.Items.Clear()
        For iCounter1 = 0 To UBound(aSeznam)
            If Trim(aSeznam(iCounter1)) <> "" Then mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' mType 99 lists every conversion unit. Type 0 preselects the default capacity unit and type 1
    ''' the default weight unit.
    ''' </summary>
    Public Sub NacteniJednotekConvert(ByVal mSeznam As ComboBox, Optional ByVal mType As Integer = 99)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        Dim mType1 As String = ""
        If mType <> 99 Then mType1 = " WHERE rType = " & mType
        aSeznam = SelectSQLArray("SELECT rCode FROM ConversionUnits" & mType1 & " Order BY rCode ASC")
        mSeznam.Items.Clear()
        For iCounter1 = 0 To UBound(aSeznam)
            mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
        If mType = 0 Then
            mSeznam.Text = App.DefaultCapacityUnit
        ElseIf mType = 1 Then
            mSeznam.Text = App.DefaultWeightUnit
        End If
    End Sub

    ''' <summary>
    ''' The list box is not cleared first, so each call appends to the existing items.
    ''' </summary>
    Public Sub NacteniJednotekList(ByVal mSeznam As ListBox)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        aSeznam = SelectSQLArray("SELECT A.rUnit FROM Units A ORDER BY A.rUnit ASC")
        For iCounter1 = 0 To UBound(aSeznam)
            If Trim(aSeznam(iCounter1)) <> "" Then mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' OnlyTranslated limits the list to languages with rTranslated = 1. FirstNull puts an empty
    ''' choice first.
    ''' </summary>
    Public Sub NacteniJazyku(ByVal mSeznam As ComboBox, Optional ByVal OnlyTranslated As Boolean = False, Optional ByVal FirstNull As Boolean = False)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        Dim mFilter As String = ""
        mSeznam.Items.Clear()
        If OnlyTranslated Then mFilter = " WHERE rTranslated = 1 "
        aSeznam = SelectSQLArray("SELECT rName FROM Languages " & mFilter & "ORDER BY rName ASC")
        If FirstNull Then mSeznam.Items.Add("")
        For iCounter1 = 0 To UBound(aSeznam)
            mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' The leading empty item lets a grid cell hold no unit.
    ''' </summary>
    Public Sub NacteniJednotekGrid(ByVal mSeznam As DataGridViewComboBoxColumn)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        mSeznam.Items.Clear()
        aSeznam = SelectSQLArray("SELECT rUnit FROM Units ORDER BY rUnit ASC")
        mSeznam.Items.Clear()
        mSeznam.Items.Add("")
        For iCounter1 = 0 To UBound(aSeznam)
            mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' After the optional blank comes the DIF00000 label and then one to five stars. Without the
    ''' blank, an item's index equals the rating value 0 to 5.
    ''' </summary>
    Public Sub NacteniHodnoceni(ByVal mSeznam As ComboBox, Optional ByVal mFirstIsNull As Boolean = False)
        Dim iCounter1 As Integer
        mSeznam.Items.Clear()
        If mFirstIsNull Then mSeznam.Items.Add("")
        mSeznam.Items.Add(Lng("DIF00000"))
        For iCounter1 = 1 To 5
            mSeznam.Items.Add(DoplnZnak("", "*", iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' Without the blank, an item's index equals the difficulty value 0 to 3.
    ''' </summary>
    Public Sub NacteniNarocnosti(ByVal mSeznam As ComboBox, Optional ByVal mFirstIsNull As Boolean = False)
        Dim iCounter1 As Integer
        mSeznam.Items.Clear()
        If mFirstIsNull Then mSeznam.Items.Add("")
        For iCounter1 = 0 To 3
            mSeznam.Items.Add(Lng("DIF0000" & iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' Items read "code - localized name". Rows where both parts are empty are skipped.
    ''' </summary>
    Public Sub NacteniZemi(ByVal mSeznam As ComboBox, Optional ByVal mFirstIsNull As Boolean = False)
        Dim aSeznam(,) As String
        Dim iCounter1 As Integer
        aSeznam = SelectSQLArrayExpanded("SELECT A.rCode, A.rName FROM Countries A ORDER BY A.rCode ASC")
        mSeznam.Items.Clear()
        If mFirstIsNull Then mSeznam.Items.Add("")
        For iCounter1 = 0 To UBound(aSeznam, 2)
            If (aSeznam(0, iCounter1) & aSeznam(1, iCounter1)) <> "" Then mSeznam.Items.Add(aSeznam(0, iCounter1) & " - " & Lng(aSeznam(1, iCounter1)))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' The empty first item represents no selection for this user field. Names follow rPositions.
    ''' </summary>
    Public Sub NacteniDefPolozek(ByVal mSeznam As ComboBox, ByVal mUserDefItem As Integer)
        Dim aSeznam() As String
        Dim iCounter1 As Integer
        aSeznam = SelectSQLArray("SELECT A.rName FROM UserFields A WHERE A.rUserDefItem=" & mUserDefItem & " ORDER BY A.rPositions ASC")
        mSeznam.Items.Clear()
        mSeznam.Items.Add("")
        For iCounter1 = 0 To UBound(aSeznam)
            mSeznam.Items.Add(aSeznam(iCounter1))
        Next iCounter1
    End Sub

    ''' <summary>
    ''' Resizes the image into FMain.FmPicture (at most mMaxSize, default 350) and saves it as a
    ''' JPEG at quality 70. ExternalProcedures.errOcr signals a failed save and is reset before the
    ''' message, so the next call starts clear.
    ''' </summary>
    Public Sub SaveImage(ByVal mPicturePath As String, ByVal sFile As String, Optional ByVal mMaxSize As Integer = 350)
        Dim myParam As String
        Dim myWidth As Integer
        Dim myNewheigth As Integer
        Dim nImageFile As String
        Dim sTmp As String
        Dim myMaxSache As Integer

        FMain.FmPicture = eResizePicture(FMain.FmPicture, mPicturePath, mMaxSize)

        ExternalProcedures.SaveJPGWithCompressionSetting(FMain.FmPicture.Image, sFile, 70L)
        If ExternalProcedures.errOcr Then
            ExternalProcedures.errOcr = False
            MsgBox(Lng("ERR00013") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Aktual 1 records the start time. Each later value moves the FInfo progress bar and shows the
    ''' estimated remaining time, (Maximum - Aktual) × elapsed / Aktual seconds, as hh:mm:ss.
    ''' Example: Maximum 200, Aktual 50 and 25 s elapsed give 150 × 0.5 = 75 s, shown as 00:01:15.
    ''' Values of 0 or below do nothing. Aktual must not exceed the bar's Maximum.
    ''' </summary>
    Public Sub InfoRepainted(ByVal Aktual As Integer)
        Dim gAktdat As Date
        Dim gDelkacasu As TimeSpan
        Dim giZbyva As UInt64
        Dim gHodin As Integer
        Dim gMinut As Long
        Dim gSekund As Integer
        If Aktual > 0 Then
            If Aktual = 1 Then
                StartTime = DateTime.Now
            Else

                Dim mFInfo As FInfo = My.Forms.FInfo
                mFInfo.FProgress.Value = Aktual
                gAktdat = DateTime.Now()
                gDelkacasu = gAktdat.Subtract(StartTime)
                giZbyva = CType((mFInfo.FProgress.Maximum - Aktual) * (gDelkacasu.TotalSeconds / Aktual), UInt64)
                gHodin = CType(Int(giZbyva / 3600), Integer)
                giZbyva -= gHodin * 3600
                gMinut = CType(Int(giZbyva / 60), Long)
                giZbyva -= gMinut * 60
                gSekund = CType(giZbyva, Integer)
                mFInfo.FInfoTime.Text = Lng("GLO00012") & ": " & mInsertStr(CType(gHodin, String), 2, "0") & ":" & mInsertStr(CType(gMinut, String), 2, "0") & ":" & mInsertStr(CType(gSekund, String), 2, "0")
                mFInfo.Invalidate()
                Application.DoEvents()
                mFInfo = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each ID in SelectedIds, finds the grid row whose column 0 holds that ID, re-reads the
    ''' recipe and rewrites the row through Grid_WriteData. IDs not shown in the grid are skipped.
    ''' </summary>
    Public Sub ReloadedRowGrid(ByVal mRowIndex As Integer)
        Dim i, d As Integer
        Dim CursRow, index As Integer
        Dim mDataRecipes(,) As String

        For CursRow = 0 To UBound(SelectedIds)
            d = -1
            For index = 0 To My.Forms.FMain.FGrid.RowCount - 1
                If My.Forms.FMain.FGrid.Item(0, index).Value = SelectedIds(CursRow) Then
                    d = index
                    Exit For
                End If
            Next
            If d <> -1 Then
                mDataRecipes = SelectSQLArrayExpanded("SELECT rCheck, rCategory_ID, rName, rTime, rRating, rDifficulty, rAuthor, rPicture, rVerifing FROM Recipe WHERE rID='" & Replace(SelectedIds(CursRow), "'", "''") & "'")
                If UBound(mDataRecipes, 2) >= 0 Then
                    Grid_WriteData(d, mCBool(mDataRecipes(0, 0)), CType(mDataRecipes(1, 0), Integer), mDataRecipes(2, 0), CInt(mDataRecipes(3, 0)), CType(mDataRecipes(4, 0), Integer), CType(mDataRecipes(5, 0), Integer), mDataRecipes(6, 0), mDataRecipes(7, 0), mCBool(mDataRecipes(8, 0)))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes one grid row by column name, for visible columns only, so column order does not
    ''' matter here. LoadMainGrid, in contrast, uses fixed cell indexes. The picture cell shows a
    ''' thumbnail in style 1 and image 6 otherwise when the file exists, image 3 when the file is
    ''' missing, and image 4 when there is no picture.
    ''' </summary>
    Public Sub Grid_WriteData(ByVal mRowIndex As Integer, ByVal mArCheck As Boolean, ByVal mArCategory_ID As Integer, ByVal mArName As String, ByVal mArTime As Integer, ByVal mArRating As Integer, ByVal mArDifficulty As Integer, ByVal mArAuthor As String, ByVal mArPicture As String, ByVal mArVerifing As Boolean)
        Dim mPicture As PictureBox
        Dim mGrid As DataGridView
        Dim mNameColumns As String
        Dim i As Integer

        mGrid = My.Forms.FMain.FGrid
        For i = 1 To mGrid.Columns.Count - 1
            If mGrid.Columns(i).Visible Then
                mNameColumns = mGrid.Columns(i).Name
                Select Case mNameColumns
                    Case "ArCheck"
                        mGrid.Item(i, mRowIndex).Value = mArCheck
                    Case "ArVerifing"
                        mGrid.Item(i, mRowIndex).Value = mArVerifing
                    Case "ArCategory_ID"
                        mGrid.Item(i, mRowIndex).Value = eIDToCategory(mArCategory_ID)
                    Case "ArRating"
                        If mArRating > 0 And mArRating < 6 Then
                            mGrid.Rows(mRowIndex).Cells(i).Value = My.Forms.FMain.FImageFavourite.Images(mArRating)
                        Else
                            mGrid.Rows(mRowIndex).Cells(i).Value = My.Forms.FMain.FImageGrid.Images(4)
                        End If
                    Case "ArPicture"
                        If mArPicture <> "" Then
                            If Dir(App.Path & "\" & App.PicturesPath & "\Main\" & (mArPicture)) <> "" Then
                                If My.Forms.FMain.FSGridStyle.SelectedIndex = 1 Then
                                    mPicture = My.Forms.FMain.FmPicture
                                    mPicture = eResizePicture(mPicture, App.Path & "\" & App.PicturesPath & "\Main\" & mArPicture, 130)
                                    mGrid.Rows(mRowIndex).Cells(i).Value = mPicture.Image
                                Else
                                    mGrid.Rows(mRowIndex).Cells(i).Value = My.Forms.FMain.FImageGrid.Images(6)
                                End If
                            Else
                                mGrid.Rows(mRowIndex).Cells(i).Value = My.Forms.FMain.FImageGrid.Images(3)
                            End If
                        Else
                            mGrid.Rows(mRowIndex).Cells(i).Value = My.Forms.FMain.FImageGrid.Images(4)
                        End If
                    Case "ArDifficulty"
                        mGrid.Item(i, mRowIndex).Value = eDificultyToStr(mArDifficulty, False)
                    Case "ArName"
                        mGrid.Item(i, mRowIndex).Value = mArName
                    Case "ArTime"
                        ' A zero time leaves the cell as it was, so an earlier value stays
                        ' visible.
                        If mArTime <> "0" Then mGrid.Item(i, mRowIndex).Value = mArTime
                    Case "ArAuthor"
                        mGrid.Item(i, mRowIndex).Value = mArAuthor
                End Select
            End If
        Next i
        mGrid = Nothing
    End Sub

    ''' <summary>
    ''' Opens a file relative to App.Path with its associated program through Process.Start. A
    ''' missing file gets an error message that names the folder.
    ''' </summary>
    Public Sub mRunFile(ByVal mFileName As String)
        If File.Exists(App.Path & "\" & mFileName) Then
            Process.Start(App.Path & "\" & mFileName)
        Else
            MsgBox(Lng("ERR00017") & " '" & mFileName & "' " & LCase(Lng("ERR00018")) & ": " & App.Path & "\" & vbCrLf & Lng("ERR00019") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Adds a user-field node to the tree, recursing upward as needed. mNodes holds the nodes
    ''' created so far, matched by Name = prefix &amp; ID, and an ID already present is skipped. A
    ''' mPictureIndex of 0 means mIndex is used as the image index. Each new node's name is also
    ''' added to FEditField.Text_Owner, and its Tag filters on the node's ID plus the child IDs
    ''' collected by mUserFiledChilds.
    ''' </summary>
    Public Sub mInsertNode(ByVal mName As String, ByVal mID As Integer, ByVal mParentID As Integer, ByRef mNodes() As TreeNode, ByVal mIndex As Integer, ByRef mTreeView As TreeView, Optional ByVal mPrefixKey As String = "", Optional ByVal mPictureIndex As Integer = 0)
        Dim iCounter As Integer
        Dim mExist As Boolean
        Dim mUserFileChild(0) As String
        Dim mSQL(2) As String

        If mPictureIndex = 0 Then mPictureIndex = mIndex

        ' Entries whose name is blank after trimming are never inserted.
        If Trim(mName) = "" Then Exit Sub

        With mTreeView
            'Pokud jde o rodičovský element a jeho uzel neexistuje (rodič)
            mExist = False
            For iCounter = 1 To UBound(mNodes)        'Nevim proč ale když je to 0 tak to nejde
                If mNodes(iCounter).Name = mPrefixKey & mID Then mExist = True : Exit For
            Next

            ' With no prefix and parent 0, the node goes at the tree root. With a prefix, parent 0
            ' matches the root named "<prefix>0" at index 0, for example "UserFields1_0", so the
            ' node is placed under that root.
            If mExist = False Then

                'Pokud jde o rodiče (nadřazeného) vytvořím jej na posledním místě celého uzlu TreeView
                If mParentID = 0 And mPrefixKey = "" Then
                    ReDim Preserve mNodes(UBound(mNodes) + 1)
                    FEditField.Text_Owner.Items.Add(mName)
                    mNodes(UBound(mNodes)) = mTreeView.Nodes.Add(mPrefixKey & mID, mName, mPictureIndex, mPictureIndex)

                    ReDim mUserFileChild(0)
                    mUserFileChild(0) = mID
                    mUserFiledChilds(CStr(mID), mIndex, mUserFileChild)
                    mTreeView.Nodes.Item(mPrefixKey & mID).Tag = (mWriteUserFieldsSQL(mIndex, mUserFileChild))
                Else
                    'Vyhledá se uzel, u kterého se bude hledat zda obsahuje uzel s přídavnou položkou.
                    mExist = False
                    'Hledám první proměnnou jelik od druhýého indexu
                    If mPrefixKey = "" Then
                        iCounter = 1
                    Else
                        iCounter = 0
                    End If
                    For iCounter = iCounter To UBound(mNodes)
                        If mNodes(iCounter).Name = mPrefixKey & mParentID Then mExist = True : Exit For
                    Next

                    If mExist = True Then
                        'Pokud jde o potomka a zároveň existuje jeho rodič téže kategorie vytvářím jej na konec téhož rodiče.
                        ReDim Preserve mNodes(UBound(mNodes) + 1)
                        FEditField.Text_Owner.Items.Add(mName)
                        mNodes(UBound(mNodes)) = mNodes(iCounter).Nodes.Add(mPrefixKey & mID, mName, mPictureIndex, mPictureIndex)

                        ReDim mUserFileChild(0)
                        mUserFileChild(0) = mID
                        mUserFiledChilds(CStr(mID), mIndex, mUserFileChild)
                        mNodes(iCounter).Nodes.Item(mPrefixKey & mID).Tag = (mWriteUserFieldsSQL(mIndex, mUserFileChild))
                    Else
                        'Pokud jde o potomka a zároveň uzel jeho rodiče neexistuje tak dojdu k dalšímu prvku jehož rodič má být.
                        'Vyhledvám zda v databázi existuje rodič
                        mSQL(0) = SelectSQL("SELECT rID FROM UserFields WHERE rID = " & mParentID)
                        If mSQL(0) <> "" Then
                            'Pokud jde o funkci
                            mSQL(1) = SelectSQL("SELECT rName FROM UserFields WHERE rID = " & mParentID)
                            mSQL(2) = SelectSQL("SELECT rParent_ID FROM UserFields WHERE rID = " & mParentID)
                            mInsertNode(CStr(mSQL(1)), CInt(mSQL(0)), CInt(mSQL(2)), mNodes, mIndex, mTreeView, mPrefixKey, mPictureIndex)
                            mInsertNode(mName, mID, mParentID, mNodes, mIndex, mTreeView, mPrefixKey, mPictureIndex)
                        Else
                            'Pokud jde o potomka a nedohledán jeho rodič vytvářím jej stejně jako jeho rodič.
                            ReDim Preserve mNodes(UBound(mNodes) + 1)
                            FEditField.Text_Owner.Items.Add(mName)
                            If mPrefixKey = "" Then
                                mNodes(UBound(mNodes)) = mTreeView.Nodes.Add(mPrefixKey & mID, mName, mPictureIndex, mPictureIndex)

                                ReDim mUserFileChild(0)
                                mUserFileChild(0) = mID
                                mUserFiledChilds(CStr(mID), mIndex, mUserFileChild)

                                ReDim mUserFileChild(0)
                                mUserFileChild(0) = mID
                                mUserFiledChilds(CStr(mID), mIndex, mUserFileChild)
                                .Nodes.Item(mPrefixKey & mID).Tag = (mWriteUserFieldsSQL(mIndex, mUserFileChild))
                            Else
                                mNodes(UBound(mNodes)) = mNodes(0).Nodes.Add(mPrefixKey & mID, mName, mPictureIndex, mPictureIndex)

                                ReDim mUserFileChild(0)
                                mUserFileChild(0) = mID
                                mUserFiledChilds(CStr(mID), mIndex, mUserFileChild)
                                mNodes(0).Nodes.Item(mPrefixKey & mID).Tag = (mWriteUserFieldsSQL(mIndex, mUserFileChild))
                            End If


                        End If

                    End If

                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' One recipe may appear only once in a given date and dish slot. A new entry gets rOrder one
    ''' above the slot's maximum, or 1 when the slot is empty, so orders 1 and 2 lead to 3. Its rID
    ''' is one above the largest rID in the whole table.
    ''' </summary>
    Public Sub eAddRecipeToCallendar(ByVal mDate As Date, ByVal mDish As Integer, ByVal mRecipeID As String)
        Dim iDate, iDateOrder, iID As Integer
        Dim mTmp As String
        iDate = eDateToInteger(mDate)
        mTmp = SelectSQL("SELECT count(*) FROM Callendar WHERE rParentID = '" & Replace(mRecipeID, "'", "''") & "' AND rDish = " & mDish & " AND rDate = " & CStr(iDate))
        If mTmp = "0" Then
            mTmp = SelectSQL("SELECT max(rOrder) FROM Callendar WHERE rDish = " & mDish & " AND rDate = " & CStr(iDate))
            ' max() over no rows comes back as "", which is treated the same as "0".
            If mTmp = "0" Or mTmp = "" Then
                iDateOrder = 1
            Else
                iDateOrder = CType(mTmp, Integer) + 1
            End If
            mTmp = SelectSQL("SELECT max(rID) FROM Callendar")
            If mTmp = "0" Or mTmp = "" Then
                iID = 1
            Else
                iID = CType(mTmp, Integer) + 1
            End If
            ExecuteSQL("INSERT INTO Callendar (rID, rParentID, rDish, rOrder, rDate) VALUES (" & SaveField(CStr(iID), 1) & ", " & SaveField(mRecipeID, 0) & ", " & SaveField(CStr(mDish), 1) & ", " & SaveField(CStr(iDateOrder), 1) & ", " & SaveField(CStr(iDate), 1) & ")", "")
        Else
            MsgBox(Lng("CAL00019") & ".", MsgBoxStyle.Exclamation, Lng("ERR00011"))
        End If

    End Sub

    ''' <summary>
    ''' Moves a calendar entry to another date or dish. It does nothing when neither changes. It
    ''' refuses when the same recipe is already in the target slot, and otherwise puts the entry at
    ''' the end of the target slot's order.
    ''' </summary>
    Public Sub eEditRecipeToCallendar(ByVal mDate As Date, ByVal mDish As Integer, ByVal mID As String)
        Dim mOldRecord(1) As String
        Dim iDate, iDateOrder As Integer
        Dim mTmp As String
        iDate = eDateToInteger(mDate)
        mOldRecord(0) = SelectSQL("SELECT rDate FROM Callendar WHERE rID = " & mID)
        mOldRecord(1) = SelectSQL("SELECT rDish FROM Callendar WHERE rID = " & mID)
        Dim mRecept As String = SelectSQL("SELECT rParentID FROM Callendar WHERE rID = " & mID)
        If CStr(iDate) = mOldRecord(0) And CStr(mDish) = mOldRecord(1) Then Exit Sub
        mTmp = SelectSQL("SELECT count(*) FROM Callendar WHERE rParentID = '" & Replace(mRecept, "'", "''") & "' AND rDish = " & mDish & " AND rDate = " & CStr(iDate))
        If mTmp = "0" Then
            mTmp = SelectSQL("SELECT max(rOrder) FROM Callendar WHERE rDish = " & mDish & " AND rDate = " & CStr(iDate))
            If mTmp = "0" Or mTmp = "" Then
                iDateOrder = 1
            Else
                iDateOrder = CType(mTmp, Integer) + 1
            End If
            ExecuteSQL("UPDATE Callendar SET rDish = " & CStr(mDish) & ", rOrder = " & CStr(iDateOrder) & ", rDate = " & SaveField(CStr(iDate), 1) & " WHERE rID = " & mID, "")
        Else
            MsgBox(Lng("CAL00019") & ".", MsgBoxStyle.Exclamation, Lng("ERR00011"))
        End If

    End Sub

    ''' <summary>
    ''' Scales each positive numeric quantity to the new number of persons through a per-person
    ''' amount. For example, 200 for 4 persons is 50 per person, which becomes 300 for 6. Recipes
    ''' flagged no-conversion or with BodyCount 0 are left untouched. Non-numeric and zero
    ''' quantities stay as they are.
    ''' </summary>
    Public Sub ConvertRecipe(ByRef mRecipe As Recipe, ByVal mNewBodyCount As Double)
        Dim iCounter As Integer
        Dim x1 As Double
        If mRecipe.IsNoConversion = False And mRecipe.BodyCount > 0 Then
            For iCounter = 0 To UBound(mRecipe.Ingredients_)
                If IsNumeric(mRecipe.Ingredients_(iCounter).Quantity) Then
                    If CType(mRecipe.Ingredients_(iCounter).Quantity, Double) > 0 Then
                        x1 = CType(mRecipe.Ingredients_(iCounter).Quantity, Double) / mRecipe.BodyCount
                        mRecipe.Ingredients_(iCounter).Quantity = CStr(x1 * mNewBodyCount)
                        mRecipe.Ingredients_(iCounter).IsConvert = True
                    End If
                End If
            Next iCounter
            ' The Double count goes through CType to Integer, which rounds half to even, so 2.5
            ' becomes 2. ConvertCashRecipe then records that a conversion took place.
            mRecipe.BodyCount = CType(mNewBodyCount, Integer)
            ConvertCashRecipe = True
        End If
    End Sub

    ''' <summary>
    ''' A recipe whose rIsOnlineRecipe is "1" is printed from its stored web address. Any other
    ''' recipe is rendered through print template type 4. Either way, the print form opens as a
    ''' modal dialog.
    ''' </summary>
    Public Sub PrintRecipe(ByVal mIdRecipe As String)
        Dim mOnlyPicture As Boolean
        Dim mFPrint As FPrint
        mFPrint = My.Forms.FPrint

        mOnlyPicture = False

        If SelectSQL("SELECT rIsOnlineRecipe FROM Recipe WHERE rID =" & SaveField(mIdRecipe, CStr("0"))) = CType("1", String) Then
            mFPrint.WebBrowser.Navigate("http://" & SelectSQL("SELECT rWww FROM Recipe WHERE rID =" & SaveField(mIdRecipe, CStr("0"))))
        Else
            RecipePreviewHtm(mIdRecipe, 4)
            mFPrint.WebBrowser.DocumentText = PreviewHtml(4)
        End If

        mFPrint.ShowDialog()
        mFPrint = Nothing
    End Sub

    ''' <summary>
    ''' Fills the shopping-list grid with every non-title ingredient of the given recipes. Columns:
    ''' 0 ingredient ID, 1 recipe ID, 2 checked, 3 quantity, 4 unit, 5 caption, 6 persons ("-" for
    ''' no-conversion recipes), 7 recipe unit, 8 recipe name. The background alternates between
    ''' white and light grey per recipe. The filter list starts with one fixed entry, followed by
    ''' each recipe name once.
    ''' </summary>
    Public Sub mAddRecipesToShoppingList(ByVal mIDs() As String, Optional ByVal SelectedSetSelect As Boolean = True)
        Dim mColorPosition As Color
        Dim mColorGridHead As Color
        Dim iCounter2, iCounter As Integer
        Dim aRecipes(,), aIngredients(,) As String

        Dim iCounter1, iCounter3, aRecipeRowCounter, aIngredientRowCounter As Integer

        mColorPosition = Color.White

        With My.Forms.FAddShoppingList.FGridIngredients
            .Rows.Clear()
            My.Forms.FAddShoppingList.Text_Filter.Items.Clear()
            My.Forms.FAddShoppingList.Text_Filter.Items.Add("-" & LCase(Lng("SHL00032")) & "-")
            aRecipeRowCounter = .RowCount
            If mIDs IsNot Nothing Then
                For iCounter3 = 0 To UBound(mIDs)
                    aRecipes = SelectSQLArrayExpanded("SELECT rName, rBodyCount, rNoConversion, rUnit FROM Recipe WHERE rId = '" & Replace(mIDs(iCounter3), "'", "''") & "'")
                    ' Only the exact text "True" in rNoConversion replaces the person count with
                    ' "-".
                    If aRecipes(2, 0) = "True" Then aRecipes(1, 0) = "-"
                    If Not My.Forms.FAddShoppingList.Text_Filter.Items.Contains(aRecipes(0, 0)) Then My.Forms.FAddShoppingList.Text_Filter.Items.Add(aRecipes(0, 0))
                    aIngredients = SelectSQLArrayExpanded("SELECT rID, rQuantity, rUnit, rCaption FROM Ingredients WHERE rIsTitle = 0 AND rRecipe_ID = '" & Replace(mIDs(iCounter3), "'", "''") & "'")
                    For iCounter1 = 0 To UBound(aIngredients, 2)
                        ' Rows without an ingredient ID are skipped, so they take no grid row and
                        ' do not advance the row counter.
                        If aIngredients(0, iCounter1) <> "" Then
                            .Rows.Add()
                            .Item(1, aRecipeRowCounter).Value = mIDs(iCounter3)
                            .Item(0, aRecipeRowCounter).Value = aIngredients(0, iCounter1)
                            .Item(2, aRecipeRowCounter).Value = True
                            ' The text "0,00" means no amount and leaves the cell empty. Any other
                            ' value is passed through RemoveNullDecimal.
                            If aIngredients(1, iCounter1) <> "0,00" Then
                                .Item(3, aRecipeRowCounter).Value = RemoveNullDecimal(aIngredients(1, iCounter1))
                            Else
                                .Item(3, aRecipeRowCounter).Value = ""
                            End If
                            .Item(4, aRecipeRowCounter).Value = aIngredients(2, iCounter1)
                            .Item(5, aRecipeRowCounter).Value = aIngredients(3, iCounter1)
                            .Item(6, aRecipeRowCounter).Value = aRecipes(1, 0)
                            .Item(7, aRecipeRowCounter).Value = aRecipes(3, 0)
                            .Item(8, aRecipeRowCounter).Value = aRecipes(0, 0)
                            'Nastavení barvy gridu
                            For iCounter2 = 0 To .ColumnCount - 1
                                .Item(iCounter2, aRecipeRowCounter).Style.BackColor = mColorPosition
                            Next iCounter2
                            aRecipeRowCounter = aRecipeRowCounter + 1
                        End If
                    Next iCounter1
                    If mColorPosition = Color.White Then
                        mColorPosition = Color.FromArgb(243, 243, 243)
                    Else
                        mColorPosition = Color.White
                    End If
                Next
            End If
            My.Forms.FAddShoppingList.Text_Filter.SelectedIndex = 0
        End With
        My.Forms.FAddShoppingList.ShowDialog()
    End Sub

    ''' <summary>
    ''' Reads a date in dd.MM.yyyy form from recpaid.dat and then deletes the file. When that date
    ''' differs from today's, its year and month are stored in App.OriginalSysDate as yyyyMM. Every
    ''' error is swallowed.
    ''' </summary>
    Public Sub CheckDate()

        Dim mDataInfo As String
        Dim aDate() As String
        Try
            mDataInfo = DownloadInfoFile("http://www.cookbook-server.example/servertime.php")
            'Smazání dočasného souboru použitého při hesle omezeného přístupu.
            mDataInfo = My.Computer.FileSystem.ReadAllText(App.Path & "\recpaid.dat", EncodeWin)
            If System.IO.File.Exists(App.Path & "\recpaid.dat") Then
                System.IO.File.Delete(App.Path & "\recpaid.dat")
            End If

            If Format(Now, "dd.MM.yyyy") <> mDataInfo Then
                aDate = Split(mDataInfo, ".")
                If UBound(aDate) > 1 Then
                    App.OriginalSysDate = aDate(2) & aDate(1)
                End If
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Imports every ".ecd" file from a fixed folder. A successfully imported file is copied to a
    ''' sibling folder, and the original is deleted only once the copy exists. The progress maximum
    ''' is the last array index, so the index passed for each file stays within range.
    ''' </summary>
    Public Sub LoadOldECF()
        Dim i As Integer
        Dim aFiles() As String
        FInfo.Show()

        aFiles = Directory.GetFiles("H:\Temp\Project\_ZaslaneRecepty\Načíst\")
        FInfo.FProgress.Maximum = CType(UBound(aFiles), Integer)
        InfoRepainted(1)
        For i = 0 To UBound(aFiles)
            If LCase(Right(aFiles(i), 4)) = ".ecd" Then
                InfoRepainted(i)
                If ImportCSVRecipeFile(aFiles(i)) Then
                    File.Copy(aFiles(i), "H:\Temp\Project\_ZaslaneRecepty\Načteno\" & mFileSuck(aFiles(i)))
                    If File.Exists("H:\Temp\Project\_ZaslaneRecepty\Načteno\" & mFileSuck(aFiles(i))) Then
                        File.Delete(aFiles(i))
                    End If
                End If

            End If
        Next
        FInfo.Close()
    End Sub

    ''' <summary>
    ''' Imports a "|"-delimited recipe file, with one recipe per line, through Splitt starting at
    ''' row 1. The first field of the first line holds the recipe ID, then ";" and a source value
    ''' that mConversionCategory uses for every row ("0" when absent). The result is False when any
    ''' row fails or an exception occurs, and True otherwise.
    ''' </summary>
    Public Function ImportCSVRecipeFile(ByVal mFile As String) As Boolean
        Dim rListTmp, ss, mErrorimport As String
        Dim SearchIDPosit As Boolean
        Dim mTmp, mRecept(14), mCopyTitleLine(), mCopyTitleIngredients(), mSource() As String
        Dim mError As Boolean
        Dim mStringSQL, mStringSQLIngredient As String
        Dim iPocet, iPocetRecept, mPocetCarek, mPocetSurovin As Integer
        Dim dPosterior, dAnterior As Date
        Dim iCounter2, iCounter As Integer
        Dim data(,) As String
        Dim aData(), aIngredients(,) As String

        mPocetSurovin = 0
        mErrorimport = ""
        iPocetRecept = 0
        mPocetCarek = 0
        ss = ""


        mTmp = Functions.mFileSuck(mFile)

        Try

            ImportCSVRecipeFile = True
            mErrorimport = My.Computer.FileSystem.ReadAllText(mFile, EncodeWin)

            Dim mTitleLine As String = "ID;Kategorie;Nazev;Suroviny;Postup;PocetOsob;CasovaNarocnost;Hodnoceni;Narocnost;Autor;Vyzkouseno;Obrazek;Puvod;Odeslano;Poznamka;Neprepocitavat"

            'Dělení znakem | ( ) (Není příliš používán a je pro tento účel daný)
            ReDim data(0, 0)
            Splitt(mErrorimport, "|", mPocetCarek, 9999999, data, 1)

            'V prvním cylku se provede detekce ID kuchařky
            For iCounter2 = 0 To UBound(data, 2)
                My.Forms.FInfo.FInfoText.Text = "Import receptů z ECF v 1.8 a starší (" & mTmp & " - " & CType(iCounter2 + 1, String) & ") ..."
                My.Forms.FInfo.FInfoText.Refresh()
                My.Forms.FInfo.FInfoText.Refresh()
                ' A first line with 13 separators is taken as the older layout without note and
                ' no-conversion columns, so shorter aData and field lists are used.
                If mPocetCarek = 13 Then
                    ReDim aData(12)
                Else
                    ReDim aData(14)
                End If

                If iCounter2 = 0 Then
                    mSource = Split(data(0, iCounter2), ";")
                    aData(0) = mSource(0)
                    If UBound(mSource) > 0 Then ss = mSource(1)
                    If ss = "" Then ss = "0"
                Else
                    aData(0) = data(0, iCounter2)
                End If


                ' Rows with a non-numeric category or a blank name count as failures and are
                ' skipped.
                If Not IsNumeric(data(1, iCounter2)) Then
                    iPocetRecept = iPocetRecept + 1
                    Continue For
                End If

                aData(1) = CType(mConversionCategory(CType(ss, Integer), CType(data(1, iCounter2), Integer)), String)
                aData(2) = data(2, iCounter2)  'Název
                If Trim(aData(2)) = "" Then
                    iPocetRecept = iPocetRecept + 1
                    Continue For
                End If
                aData(3) = data(4, iCounter2)  'Posutp
                aData(4) = data(5, iCounter2)  'Počet osob
                aData(5) = data(6, iCounter2)  'Časová náročnost
                aData(6) = data(7, iCounter2)  'Hodnocení
                aData(7) = data(8, iCounter2)  'Nároćnost
                aData(8) = data(9, iCounter2)  'Autor
                aData(9) = data(10, iCounter2)  'Vyzkoušeno
                aData(10) = data(11, iCounter2)  'Obrázek


                If mPocetCarek <> 13 Then
                    aData(11) = data(14, iCounter2)    'Poznámka
                    aData(12) = data(15, iCounter2)     'Nepřepočítávat
                    ' The recipe date is the file's creation time in dd.MM.yyyy form, and rTemp
                    ' receives the file name.
                    aData(13) = Format(File.GetCreationTime(mFile), "dd.MM.yyyy")
                    aData(14) = mTmp
                    mRecept = Split("rID,rCategory_ID,rName,rProcedure,rBodyCount,rTime,rRating,rDifficulty,rAuthor,rVerifing,rPicture,rNote,rNoConversion,rDate,rTemp", ",")

                Else
                    aData(11) = Format(File.GetCreationTime(mFile), "dd.MM.yyyy")
                    aData(12) = mTmp
                    mRecept = Split("rID,rCategory_ID,rName,rProcedure,rBodyCount,rTime,rRating,rDifficulty,rAuthor,rVerifing,rPicture,rDate,rTemp", ",")
                End If

                ' eReformatIngredients parses the ingredient text into CashRecipe.Ingredients_.
                ' Each parsed ingredient then gets a new ID from GenerCislo and a 1-based list
                ' position.
                eReformatIngredients(data(3, iCounter2), CashRecipe.Ingredients_)

                'Ukládání receptu

                mCopyTitleIngredients = Split("rID,rIsTitle,rRecipe_ID,rList,rQuantity,rUnit,rCaption", ",")
                mTitleLine = "ID;Kategorie;Nazev;Suroviny;Postup;PocetOsob;CasovaNarocnost;Hodnoceni;Narocnost;Autor;Vyzkouseno;Obrazek;Puvod;Odeslano"

                ReDim aIngredients(6, UBound(CashRecipe.Ingredients_))

                For iCounter = 0 To UBound(CashRecipe.Ingredients_)
                    aIngredients(0, iCounter) = GenerCislo()
                    aIngredients(1, iCounter) = CashRecipe.Ingredients_(iCounter).IsTitle
                    aIngredients(2, iCounter) = aData(0)
                    aIngredients(3, iCounter) = iCounter + 1
                    aIngredients(4, iCounter) = CashRecipe.Ingredients_(iCounter).Quantity
                    aIngredients(5, iCounter) = CashRecipe.Ingredients_(iCounter).Unit
                    aIngredients(6, iCounter) = CashRecipe.Ingredients_(iCounter).Text
                Next

                ' A return code of 3 from eQuickSaveRecipe is counted as a failed recipe; 0 and 1
                ' need no action.
                iPocet = eQuickSaveRecipe(aData(0), mRecept, aData, mCopyTitleIngredients, aIngredients, "", False, "")

                If iPocet = 0 Then
                ElseIf iPocet = 1 Then
                    'zde není nadefinován žádný akce
                ElseIf iPocet = 3 Then
                    iPocetRecept = iPocetRecept + 1
                End If


            Next iCounter2


            If iPocetRecept > 0 Then
                ImportCSVRecipeFile = False


            End If

        Catch
            ImportCSVRecipeFile = False
        End Try
    End Function

    ''' <summary>
    ''' Splits delimited text into a (column, row) array in two passes. The first pass, with
    ''' IsZkouska True, only measures the columns. The second fills a table of that width. Rows from
    ''' StartRadek on (1-based, so 1 keeps every row) are then copied into Databaze_.
    ''' </summary>
    Public Function Splitt(ByVal Str_ As String, ByVal Oddelovac_ As String, ByRef PocetSloupcu_ As Long, ByVal PocetRadku_ As Double, ByRef Databaze_ As String(,), _
    ByVal StartRadek As Long) As Boolean

        '--- Funkce: Splitt
        'Parametry: Databaze_    - Je výstupní dvojrozměrné pole, které bude obsahovat data
        'Str_         - Je vstupní řetězec (jeden řádek)  Jeden řádek "1;2;zz1zzz;4,5;sdf" , častý oddělovač je ";" nebo ","
        'Oddelovac_   - Definuje oddělovač (většinou se používá jeden znak [;] nebo [,]
        'PocetSloupcu_ - Po provedení obsahuje počet získaných sloupců
        'PocetRadku_  - Do této proměnné by se měl dosadit maximální počet řádků na prozkoum.
        '       Poznámka: Při volání funkce je vhodné nastavit PocetRadku_ hodně velké       [P32: PocetRadku_ = 1000000]
        '       Poznámka: Při volání funkce je vhodné nastavit první řádek je 1, ne jako v poli (0)    [P33: StartRadek = 1]

        'Struktura pole:
        ' 0     1            2
        '--------------------
        ' 1     Hovězí maso
        ' 2     Drůbeží maso
        'V prvním cyklu metody se zjistí počet sloupců
        'Ve druhém cyklu se vloží rozdělení hodnot do daného pole
        'V třetí části metody se data přesunou od počátečního řádku

        Dim Ret_ As Boolean, CisloRadku As Double, CisloSloupce As Double
        Ret_ = True

        CisloRadku = 0
        CisloSloupce = 0
        PocetSloupcu_ = 0

        Dim sp As Long
        'Dimenzování
        Dim MojeIndefenovaneProm1 As String(,)
        ReDim MojeIndefenovaneProm1(0, 0)

        'První cyklus detekuje celkový počet sloupečků tím, že text rozdělí

        RozdeleniSplit(Str_, Oddelovac_, PocetRadku_, PocetSloupcu_, MojeIndefenovaneProm1, True)

        ReDim MojeIndefenovaneProm1((CType(PocetSloupcu_, Integer)), 0)

        'Druhý cyklus převede data do databaze (tím že využije její velikost PocetSloupcu_)
        'První otázka je zda Kursor na zadaný řádek existuje tím že porovná PocetRadku_ se vstupním STARTRADEK.

        If Not RozdeleniSplit(Str_, Oddelovac_, PocetRadku_, PocetSloupcu_, MojeIndefenovaneProm1, False) Then
            Ret_ = False
        End If

        ' When the text has fewer rows than StartRadek, the counts are zeroed and Databaze_ is
        ' left unchanged.
        If UBound(MojeIndefenovaneProm1, 2) >= (StartRadek - 1) Then

            ReDim Databaze_(UBound(MojeIndefenovaneProm1, 1), (UBound(MojeIndefenovaneProm1, 2)) - (StartRadek - 1))

            'Přesouvání dat z dočasné databaze do konečného stoupu.
            For CisloRadku = 0 To UBound(MojeIndefenovaneProm1, 2) - (StartRadek - 1)
                For CisloSloupce = 0 To UBound(MojeIndefenovaneProm1, 1)
                    Databaze_(CType(CisloSloupce, Integer), CType(CisloRadku, Integer)) = MojeIndefenovaneProm1(CType(CisloSloupce, Integer), CType(CisloRadku + (StartRadek - 1), Integer))
                Next CisloSloupce
            Next CisloRadku
            PocetRadku_ = PocetRadku_ - (StartRadek - 1)
        Else
            PocetRadku_ = 0 : PocetSloupcu_ = 0
        End If

        If Err.Number <> 0 Then Ret_ = False : Err.Clear()

        Return Ret_

    End Function

    ''' <summary>
    ''' Scans characters one by one. A double quote toggles quoted mode, and inside quotes a doubled
    ''' quote adds one literal quote, while delimiters and CR are kept as text. Outside quotes, a
    ''' delimiter moves to the next column and CR, with an optional LF, ends the row. Example:
    ''' a;"b;c";d gives a, b;c, d, and "x""y" gives x"y.
    ''' </summary>
    Public Function RozdeleniSplit(ByVal Retezec_ As String, ByVal Oddelovac_ As String, ByRef PocetRadku_ As Double, ByRef PocetSloupcu_ As Long, _
        ByRef Databaze As String(,), ByVal IsZkouska As Boolean) As Boolean

        Dim i As Double, j As Long, Znak_ As String, Odradkovani_ As Double
        Dim UvodovySlozenyBool As Boolean
        Dim MezeraBool As Boolean
        RozdeleniSplit = True

        ' Any runtime error jumps to ChybaF4, which returns False and leaves Databaze partly
        ' filled.
        On Error GoTo ChybaF4

        'Koleckou proměnnou je řetězec
        i = 0

        'Zde se zjišťuje vlna kolon
        j = 0
        Odradkovani_ = 0
        ' 100 serves as a temporary column cap until the first line ends, when PocetSloupcu_
        ' becomes that line's separator count. Characters beyond the cap are dropped, and a
        ' delimiter arriving at the cap starts a new row.
        PocetSloupcu_ = 100

        Dim sp As Double

        For i = 1 To Len(Retezec_)
            Znak_ = Mid(Retezec_, CType(i, Integer), 1)
            Select Case Znak_
                Case """" 'Uvodovy_
                    'Detekce začátku textu v uvozovce.
                    If PocetSloupcu_ >= j Then
                        'Pokud je znak připočítán na konec posledního psaného slvo.
                        If UvodovySlozenyBool = True Then
                            If Mid(Retezec_, (CType(i + 1, Integer)), 1) = Chr(34) Then
                                If IsZkouska = False Then Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) = Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) & Znak_
                                'Pokud je uvozovkovka lomena (oddělovač v textu) nezaznanemenávám uvozovku
                                i = i + 1
                            Else
                                UvodovySlozenyBool = False
                            End If
                        Else
                            UvodovySlozenyBool = True
                        End If
                    End If
                Case Oddelovac_
                    'zde se řeší detekce oddělovače. V tomto místě je možnost úpravy z : [If Znak_ = Oddelovac_] na [If InStr(1, "," & Oddelovac_ & ",", "," & Znak_ & ",") <> 0 Then]
                    If PocetSloupcu_ >= j Then
                        If UvodovySlozenyBool = True Then
                            If IsZkouska = False Then Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) = Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) & Znak_
                        Else
                            If (PocetSloupcu_ <> 0) And (PocetSloupcu_ = j) Then Odradkovani_ = Odradkovani_ + 1 : If IsZkouska = False Then ReDim Preserve Databaze(CType(PocetSloupcu_, Integer), CType(Odradkovani_, Integer))
                            j = j + 1
                        End If
                    End If
                Case Chr(13)
                    'Detekce zalomní stránky neboli odřádkování.
                    If UvodovySlozenyBool = True Then
                        If PocetSloupcu_ >= j And IsZkouska = False Then Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) = Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) & Znak_
                    Else
                        If Odradkovani_ = 0 Then PocetSloupcu_ = j
                        j = 0
                        ' Reaching PocetRadku_ line breaks stops the scan, which limits how many
                        ' rows are read.
                        If PocetRadku_ = Odradkovani_ Then Exit For   'Dovoleno vypnutí
                        Odradkovani_ = Odradkovani_ + 1 : If IsZkouska = False Then ReDim Preserve Databaze(CType(PocetSloupcu_, Integer), CType(Odradkovani_, Integer))
                        'Pro vyřešení přidávání neplatné pozice se nastavují pozice ByRef
                        If Mid(Retezec_, (CType(i + 1, Integer)), 1) = vbLf Then i = i + 1
                    End If
                Case Else
                    If PocetSloupcu_ >= j Then
                        If IsZkouska = False Then Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) = Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) & Znak_
                    End If

            End Select
        Next i

        'Mazání prázdného sloupce
        If IsZkouska = False Then
            ' A final row with every column empty, as produced by a trailing line break, is
            ' removed.
            MezeraBool = True
            For j = 0 To UBound(Databaze, 1)
                If Databaze(CType(j, Integer), CType(Odradkovani_, Integer)) <> "" Then MezeraBool = False : Exit For
            Next j
            If MezeraBool = True Then ReDim Preserve Databaze(CType(PocetSloupcu_, Integer), CType(Odradkovani_ - 1, Integer))
        End If
        ' PocetRadku_ returns the index of the last row reached.
        PocetRadku_ = Odradkovani_
ChybaF4:
        If Err.Number <> 0 Then
            RozdeleniSplit = False
            Err.Clear()
        End If

    End Function

    Public Sub ExecuteSQLFromFile()
        'Funkce čte soubor exe.sql. Pokud obsahuje příkaz(y), plány na spuštění dodatečného SQL příkazu v podobě souboru. Pokud je soubor načten kontroluje se zda obsahuje nějaké SQL
        'Pokud ano načte se seznam ečteného  souboru do pole kde se následně provádí jednotlivě po každém SQL příkazu, oddělovač ( vbcrlf) a následně se soubor jako takový maže

        Dim mTxt As String
        Dim i As Integer
        Dim msql() As String

        Try
            If MsgBox(Lng("MAI00195") & "." & vbCrLf & Lng("MAI00196") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
                ' Each CRLF-separated line is run as its own statement, so a statement cannot span
                ' lines. An exception before the delete keeps the file in place.
                mTxt = My.Computer.FileSystem.ReadAllText(App.Path & "\executesql.sql", EncodeWin)
                msql = Split(mTxt, vbCrLf)
                For i = 0 To UBound(msql)
                    If msql(i) <> "" Then ExecuteSQL(msql(i), "")
                Next
                File.Delete(App.Path & "\executesql.sql")
                MsgBox(Lng("MAI00197") & ".", MsgBoxStyle.Information, Lng("GLO00015"))
            End If
        Catch

        End Try
    End Sub

    'Email
    Public Function SendDefaultEmailClient(ByVal mEmail As String, ByVal mSubject As String, ByVal mBody As String, ByVal mFiles As String) As Boolean
        Dim i As Integer
        Dim MAPI As New eKucharka.SendFileTo.MAPI
        ' mFiles is a ";"-separated list of attachment paths, and an all-blank mFiles adds no
        ' attachment. The result is True only when SendMailPopup returns 0.
        Dim path() As String = Split(mFiles, ";")

        SendDefaultEmailClient = False
        For i = 0 To UBound(path)
            If Trim(mFiles) <> "" Then
                MAPI.AddAttachment(path(i))
            End If
        Next

        MAPI.AddRecipientTo(mEmail)
        If MAPI.SendMailPopup(mSubject, mBody) = 0 Then SendDefaultEmailClient = True

    End Function

    ''' <summary>
    ''' 100 / 0 gives Infinity as a Double, which cannot convert to Integer, so the assignment
    ''' throws and the message box is shown from the Catch on every call.
    ''' </summary>
    Public Sub mMsgboxSplash(ByVal mPromt As String, ByVal mButtons As MsgBoxStyle, ByVal mTitle As String)
        Dim mConst As Integer
        Try
            mConst = 0
            mConst = 100 / mConst
        Catch
            MsgBox(mPromt, mButtons, mTitle)
        End Try
    End Sub

    ''' <summary>
    ''' The splash is closed only while it is TopMost; TopMost is cleared first. A splash that is
    ''' not TopMost stays open.
    ''' </summary>
    Public Sub mCloseSplash()
        If FSplash.TopMost = True Then
            FSplash.TopMost = False
            FSplash.Close()
        End If
    End Sub

    ''' <summary>
    ''' Exports unsent recipes (rSending = 0) as ECF files into an emptied Sendrecipes folder, after
    ''' clearing every rTemp marker. If any .ecf was produced, rErrorSending 1 becomes 2. Each file
    ''' in the folder then gets up to three upload attempts, and a successful upload is reported to
    ''' SendingRecipe by file name. Errors are swallowed.
    ''' </summary>
    Public Sub SendRecipe()
        Dim i, j As Integer
        Dim aFiles() As String
        Dim mError As Boolean
        Dim StrError As String = ""
        Dim mTmpError As Boolean
        mError = True
        Try
            Main.ClearDirectory(App.Path & "\Sendrecipes")

            ExecuteSQL("UPDATE Recipe SET rTemp = NULL WHERE rTemp is not NULL", "")
            eExportECF(App.Path & "\Sendrecipes", "", "", "", False, "SELECT rID FROM Recipe WHERE rSending = 0;", True, False, True)

            If Dir(App.Path & "\Sendrecipes\*.ecf") <> Nothing Then

                ExecuteSQL("UPDATE Recipe SET rErrorSending = 2 WHERE rErrorSending = 1", "")

                aFiles = Directory.GetFiles(App.Path & "\Sendrecipes\")
                For i = 0 To UBound(aFiles)
                    mGlobCount = mGlobCount + 1
                    For j = 0 To 2
                        mTmpError = UploadECFFTP(aFiles(i))
                        If mTmpError = True Then
                            ' Setting j to 2 makes Next step it to 3, which ends the retries after
                            ' a successful upload.
                            j = 2
                            SendingRecipe(mFileSuck(aFiles(i)))
                        End If

                    Next
                Next

            End If
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Clears the A.rActualNet=1 marker that the LastImport tree node filters on, and empties
    ''' Temp\Tmp2. It then downloads each package into New_recipes, resets every import counter to 0
    ''' and passes them to eImportPackage.
    ''' </summary>
    Public Sub DownloadRecipes(ByVal mNamePackages() As String)
        Dim i As Integer
        Dim sql As String
        ExecuteSQL("UPDATE Recipe SET rActualNet = 0", "")
        Main.ClearDirectory(App.Path & "\Temp\Tmp2")


        mBackbroundLabelText = Lng("IMR00008") & "..."

        For i = 0 To UBound(mNamePackages)
            ' The label shows the package name lowercased without ".ecf", so "Soups.ECF" shows as
            ' "soups", followed by a 1-based position such as "(1 z 3)".
            mBackbroundLabel2Text = Lng("IMR00152") & " " & RemoveLastSeparator(LCase(mNamePackages(i)), ".ecf") & " (" & i + 1 & " z " & UBound(mNamePackages) + 1 & ")"

            mDownload("http://www.cookbook-server.example/recipepack", mNamePackages(i), "\New_recipes", False, "")
        Next


        'Nastavení počtů
        mpErrorRecipes = 0
        mpOkRecipes = 0
        mpChangeRecipes = 0
        mpNoChangeRecipes = 0
        mpErrorPasswordRecipes = 0
        mpErrorNoAccessPackRecipes = 0
        mpErrorPackRecipe = 0
        mpDuplicityRecipes = 0
        mpDuplicityPack = 0

        eImportPackage(mpChangeRecipes, mpOkRecipes, mpNoChangeRecipes, _
        mpErrorRecipes, mpErrorPasswordRecipes, mpErrorNoAccessPackRecipes, _
        mpErrorPackRecipe, mpDuplicityRecipes, mpDuplicityPack)
    End Sub

    ''' <summary>
    ''' Holds no state. ZahajeniUpdate exposes UpdateDatabase.mUpdateDatabase as an instance method.
    ''' </summary>
    Class MojeTrida

        Public Sub ZahajeniUpdate()
            UpdateDatabase.mUpdateDatabase()
        End Sub

        Public Sub ImportInternetRecipe()

        End Sub

    End Class

End Module

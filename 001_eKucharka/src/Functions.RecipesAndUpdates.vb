' Helpers for a recipe program: they clean text, load export settings, remap category numbers,
' delete recipes and check online for updates and recipe packs. Text helpers rebuild strings token
' by token or character by character. Database helpers send SQL through Firebird.SelectSQL and
' AuxiliaryFunction.ExecuteSQL, and treat the string "OK" as a successful write. The file and
' network helpers build paths from App.Path and App.PicturesPath. Online work runs only when
' App.OnlineRunning is set. Recipe deletion reads the picture names it needs before deleting the
' rows that hold them.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Module Functions

    ''' <summary>
    ''' Joins the parts of a fraction that a space has split, then rebuilds the text with single
    ''' spaces. Split uses a space as its delimiter, so runs of spaces give empty tokens, and the
    ''' final join drops them. Example: "1 /2  cup" gives tokens "1", "/2", "", "cup". "/2" follows
    ''' a digit, so it becomes "1/2" and the "1" is blanked. The result is "1/2 cup".
    ''' </summary>
    Public Function pRemoveSpaceFraction(ByVal mText As String) As String
        Dim SpString() As String, Temp As String
        Dim A As Integer

        Temp = ""
        SpString = Split(mText)
        For A = 0 To UBound(SpString)
            ' A token starting with "/" takes in the previous token when that token ends in a
            ' digit. The previous token is then blanked so it drops out of the join.
            If InStr(SpString(A), "/") = 1 Then
                If A > 0 Then
                    If IsNumeric(Right(SpString(A - 1), 1)) Then
                        SpString(A) = SpString(A - 1) & SpString(A)
                        SpString(A - 1) = ""
                    End If
                End If
            End If
            ' A token ending with "/" takes in the next token when that token starts with a digit,
            ' so "1/ 2" becomes "1/2". The Len check is needed because InStr and Len are both 0
            ' for an empty token, which would otherwise pass the end test. The A < UBound check
            ' keeps A + 1 in range.
            If InStr(SpString(A), "/") = Len(SpString(A)) And (Len(SpString(A)) <> 0 And A < UBound(SpString)) Then
                If IsNumeric(Left(SpString(A + 1), 1)) Then
                    SpString(A) = SpString(A) & SpString(A + 1)
                    SpString(A + 1) = ""
                End If
            End If

        Next A

        ' Each non-empty token is followed by one space. RemoveLastSeparator then gets the string
        ' with that space still trailing.
        For A = 0 To UBound(SpString)
            If SpString(A) <> "" Then
                Temp = Temp & SpString(A) & " "
            End If
        Next A

        Temp = RemoveLastSeparator(Temp, " ")

        pRemoveSpaceFraction = Temp
    End Function


    ''' <summary>
    ''' Pads the trimmed text on the left with mZnak until its length reaches mPocetZnaku. Example:
    ''' "7", 3, "0" gives "007". Text already at or past the length is returned trimmed but not cut.
    ''' Padding stops at the first length at or past the target, so an mZnak longer than one
    ''' character can overshoot it.
    ''' </summary>
    Public Function mInsertStr(ByVal mText As String, ByVal mPocetZnaku As Integer, ByVal mZnak As String) As String
        mText = Trim(mText)
        If Len(mText) < mPocetZnaku Then
            Do
                mText = mZnak & mText
            Loop Until Len(mText) >= mPocetZnaku
        End If
        mInsertStr = mText
    End Function

    ''' <summary>
    ''' Fills a Main.CFGExport from the INI-style file named mCFGFile plus ".cfg". Dir returns ""
    ''' when that file is missing. A flag becomes True only when its key reads exactly "1". Any
    ''' other value, including a missing key that yields the "" default, gives False. Name and
    ''' Extension are copied as text.
    ''' </summary>
    Public Function GetCfgTemplate(ByVal mCFGFile As String) As Main.CFGExport
        Dim STemp As String

        If Dir(mCFGFile & ".cfg") <> "" Then
            STemp = GetINIFile(mCFGFile & ".cfg", "MultipleRow", "")
            If STemp = "1" Then
                GetCfgTemplate.MultipleRow = True
            Else
                GetCfgTemplate.MultipleRow = False
            End If


            STemp = GetINIFile(mCFGFile & ".cfg", "NewRow", "")
            If STemp = "1" Then
                GetCfgTemplate.NewRow = True
            Else
                GetCfgTemplate.NewRow = False
            End If

            STemp = GetINIFile(mCFGFile & ".cfg", "Name", "")
            GetCfgTemplate.Name = STemp

            STemp = GetINIFile(mCFGFile & ".cfg", "Extension", "")
            GetCfgTemplate.Extension = STemp


            STemp = GetINIFile(mCFGFile & ".cfg", "NoDiacriticalSubject", "")
            If STemp = "1" Then
                GetCfgTemplate.NoDiacriticalSubject = True
            Else
                GetCfgTemplate.NoDiacriticalSubject = False
            End If

            STemp = GetINIFile(mCFGFile & ".cfg", "NoDiacriticalFileName", "")
            If STemp = "1" Then
                GetCfgTemplate.NoDiacriticalFileName = True
            Else
                GetCfgTemplate.NoDiacriticalFileName = False
            End If

        Else
            ' Without the .cfg file only Name and Extension are set, and every flag keeps its
            ' default False.
            GetCfgTemplate.Name = ""
            GetCfgTemplate.Extension = ""
        End If

    End Function


    'Na Výstupu Bez diakritiky
    Public Function mRemoveDiacritics(ByVal mText As String) As String
        ' Replaces Czech and Slovak accented letters, plus ü, ä and ë, with plain letters and
        ' keeps their case. Example: "Řeka" gives "Reka". Each replacement is one character, so
        ' the text length and the index A stay in step while the string is rebuilt.
        Dim A As Double, B As Integer

        Dim mPismena(1, 0) As String
        ' Row 0 holds the 18 accented lowercase letters and row 1 holds their plain forms at the
        ' same column.
        ReDim mPismena(1, 17)
        mPismena(0, 0) = "ě"
        mPismena(1, 0) = "e"
        mPismena(0, 1) = "š"
        mPismena(1, 1) = "s"
        mPismena(0, 2) = "č"
        mPismena(1, 2) = "c"
        mPismena(0, 3) = "ř"
        mPismena(1, 3) = "r"
        mPismena(0, 4) = "ž"
        mPismena(1, 4) = "z"
        mPismena(0, 5) = "ý"
        mPismena(1, 5) = "y"
        mPismena(0, 6) = "á"
        mPismena(1, 6) = "a"
        mPismena(0, 7) = "í"
        mPismena(1, 7) = "i"
        mPismena(0, 8) = "é"
        mPismena(1, 8) = "e"
        mPismena(0, 9) = "ú"
        mPismena(1, 9) = "u"
        mPismena(0, 10) = "ů"
        mPismena(1, 10) = "u"
        mPismena(0, 11) = "ď"
        mPismena(1, 11) = "d"
        mPismena(0, 12) = "ť"
        mPismena(1, 12) = "t"
        mPismena(0, 13) = "ň"
        mPismena(1, 13) = "n"
        mPismena(0, 14) = "ľ"
        mPismena(1, 14) = "l"
        mPismena(0, 15) = "ü"
        mPismena(1, 15) = "u"
        mPismena(0, 16) = "ä"
        mPismena(1, 16) = "a"
        mPismena(0, 17) = "ë"
        mPismena(1, 17) = "e"

        For A = 1 To Len(mText)
            For B = 0 To UBound(mPismena, 2)
                ' The letter is lowercased to find its pair. The original character then decides
                ' the case: if it already equals the lowercase accented form, the plain letter
                ' stays lowercase; otherwise it is uppercased.
                If LCase(Mid(mText, A, 1)) = mPismena(0, B) Then
                    If Mid(mText, A, 1) = mPismena(0, B) Then
                        mText = Left(mText, A - 1) & mPismena(1, B) & Right(mText, Len(mText) - A)
                    Else
                        mText = Left(mText, A - 1) & UCase(mPismena(1, B)) & Right(mText, Len(mText) - A)
                    End If
                    ' Each character has at most one match, so the search stops at the first hit.
                    Exit For
                End If
            Next B
        Next A

        mRemoveDiacritics = mText

    End Function
    ''' <summary>
    ''' Maps a category number to another numbering, chosen by DatoveCisloDat. Example:
    ''' mConversionCategory(1, 45) gives 35, and mConversionCategory(0, 23) gives 26. Values with no
    ''' listed case come back unchanged.
    ''' </summary>
    Public Function mConversionCategory(ByVal DatoveCisloDat As Integer, ByVal Hodnota As Integer) As Integer
        Dim Cisla As Integer = CInt(CStr(Hodnota))
        ' This rule runs before the branch on DatoveCisloDat, so 16 gives 100 for every source
        ' except 0. Source 0 overwrites it with 17 below.
        Select Case Hodnota
            Case 16 : Cisla = 100
        End Select

        Select Case DatoveCisloDat '1 - Soubory, 2 - Archiv, 3 - Aktualizace
            Case 0 : Select Case Hodnota
                    Case 23 : Cisla = 26    'p31
                    Case 24 : Cisla = 28    'p41
                    Case 25 : Cisla = 30    'p61
                    Case 26 : Cisla = 31    'p81
                    Case 27 : Cisla = 33    'p111
                    Case 28 : Cisla = 35    'p131
                    Case 29 : Cisla = 36    'p161
                    Case 30 : Cisla = 37    'p171
                    Case 31 : Cisla = 38    'p181
                    Case 32 : Cisla = 39    'p191
                    Case 33 : Cisla = 41    'p213
                    Case 34 : Cisla = 42    'p214
                    Case 35 : Cisla = 43    'p215
                    Case 36 : Cisla = 44    'p216
                    Case 41 : Cisla = 51    'p46
                    Case 42 : Cisla = 52    'p45
                    Case 43 : Cisla = 53    'p94
                    Case 44 : Cisla = 54    'p2
                    Case 45 : Cisla = 55    'p1
                    Case 46 : Cisla = 56    'p36
                    Case 47 : Cisla = 57    'p232
                    Case 48 : Cisla = 58    'p233
                    Case 49 : Cisla = 59    'p234
                    Case 50 : Cisla = 60    'p235
                    Case 51 : Cisla = 61    'p236
                    Case 61 : Cisla = 71    'p11
                    Case 62 : Cisla = 72    'p7
                    Case 63 : Cisla = 73    'p121
                    Case 71 : Cisla = 81    'p122
                    Case 72 : Cisla = 82    'p14
                    Case 16 : Cisla = 17    'p17

                    ' For source 0, 17 is first set to 18 and then passed through the source-2
                    ' table. That table has no case for 18, so the result is 18.
                    Case 17 : Cisla = 18 : Cisla = mConversionCategory(2, Cisla)
                    ' These empty cases keep the input number for source 0. The list records
                    ' values that need no remapping.
                    Case 18
                    Case 19
                    Case 20
                    Case 21
                    Case 22
                    Case 37
                    Case 38
                    Case 39
                    Case 40
                    Case 52
                    Case 53
                    Case 54
                    Case 55
                    Case 56
                    Case 57
                    Case 58
                    Case 59
                    Case 60
                    Case 64
                    Case 65
                    Case 66
                    Case 67
                    Case 68
                    Case 69
                    Case 70
                End Select

            ' Sources 1 and 2 share one table. Any other source, such as 3, only gets the 16 to
            ' 100 rule above.
            Case 1, 2 : Select Case Hodnota
                    Case 45 : Cisla = 35    'p1
                    Case 11 : Cisla = 94    'p10
                    Case 19 : Cisla = 22    'p116
                    Case 20 : Cisla = 21    'p117
                    Case 46 : Cisla = 19    'p118
                    Case 47 : Cisla = 23    'p119
                    Case 48 : Cisla = 20    'p120
                    Case 02 : Cisla = 24    'p122
                    Case 49 : Cisla = 25    'p123
                    Case 21 : Cisla = 45    'p124
                    Case 22 : Cisla = 46    'p125
                    Case 23 : Cisla = 47    'p126
                    Case 24 : Cisla = 48    'p127
                    Case 25 : Cisla = 49    'p128
                    Case 26 : Cisla = 50    'p129
                    Case 27 : Cisla = 51    'p130
                    Case 28 : Cisla = 52    'p131
                    Case 29 : Cisla = 53    'p132
                    Case 30 : Cisla = 54    'p133
                    Case 31 : Cisla = 55    'p134
                    Case 32 : Cisla = 56    'p135
                    Case 33 : Cisla = 57    'p136
                    Case 34 : Cisla = 58    'p137
                    Case 35 : Cisla = 59    'p138
                    Case 36 : Cisla = 60    'p139
                    Case 37 : Cisla = 61    'p140
                    Case 38 : Cisla = 62    'p141
                    Case 39 : Cisla = 63    'p142
                    Case 40 : Cisla = 64    'p143
                    Case 41 : Cisla = 65    'p144
                    Case 42 : Cisla = 66    'p145
                    Case 50 : Cisla = 69    'p146
                    Case 43 : Cisla = 67    'p214
                    Case 83 : Cisla = 07    'p221
                    Case 84 : Cisla = 08    'p222
                    Case 44 : Cisla = 68    'p223
                    Case 62 : Cisla = 26    'p31
                    Case 63 : Cisla = 27    'p33
                    Case 64 : Cisla = 28    'p41
                    Case 65 : Cisla = 29    'p44
                    Case 66 : Cisla = 30    'p61
                    Case 67 : Cisla = 31    'p81
                    Case 05 : Cisla = 32    'p91
                    Case 68 : Cisla = 33    'p111
                    Case 06 : Cisla = 34    'p132
                    Case 51 : Cisla = 72    'p154
                    Case 52 : Cisla = 73    'p155
                    Case 53 : Cisla = 74    'p156
                    Case 54 : Cisla = 75    'p159
                    Case 55 : Cisla = 76    'p159
                    Case 56 : Cisla = 77    'p160
                    Case 57 : Cisla = 78    'p161
                    Case 58 : Cisla = 79    'p161
                    Case 59 : Cisla = 80    'p161
                    Case 60 : Cisla = 81    'p170
                    Case 61 : Cisla = 82    'p171
                    Case 70 : Cisla = 84    'p181
                    Case 69 : Cisla = 83    'p183
                    Case 71 : Cisla = 85    'p201
                    Case 72 : Cisla = 86    'p202
                    Case 73 : Cisla = 87    'p205
                    Case 81 : Cisla = 88    'p210
                    Case 82 : Cisla = 89    'p211
                    Case 74 : Cisla = 36    'p213
                    Case 75 : Cisla = 37    'p214
                    Case 76 : Cisla = 38    'p215
                    Case 77 : Cisla = 39    'p216
                    Case 78 : Cisla = 40    'p221
                    Case 79 : Cisla = 41    'p222
                    Case 12 : Cisla = 42    'p233
                    Case 15 : Cisla = 43    'p234
                    Case 80
                        Cisla = 44
                End Select

        End Select


        mConversionCategory = Cisla

    End Function

    ''' <summary>
    ''' Looks up the rID of the user field with this name and definition index. It gives 0 when no
    ''' row matches or the result is not numeric. It works with mConvertUserFieldToStr, which maps
    ''' the id back to the name.
    ''' </summary>
    Public Function mConvertUserFieldToInt(ByVal mValue As String, ByVal mDefIndex As Integer) As Integer
        Dim mRec As String = Firebird.SelectSQL("SELECT rID FROM UserFields WHERE rName = " & SaveField(mValue, 0) & " AND rUserDefItem = " & mDefIndex)
        If mRec <> "" And IsNumeric(mRec) Then
            mConvertUserFieldToInt = CInt(mRec)
        Else
            mConvertUserFieldToInt = 0
        End If
    End Function

    Public Function mConvertUserFieldToStr(ByVal mID As Integer, ByVal mDefIndex As Integer) As String
        ' Id 0 stands for "no field" and gives "" without a query, matching the 0 returned by
        ' mConvertUserFieldToInt.
        If mID <> 0 Then
            mConvertUserFieldToStr = Firebird.SelectSQL("SELECT rName FROM UserFields WHERE rID = " & mID & " AND rUserDefItem = " & mDefIndex)
        Else
            mConvertUserFieldToStr = ""
        End If
    End Function

    ''' <summary>
    ''' Returns the given HTML unchanged.
    ''' </summary>
    Public Function eInsertDiscussion(ByVal mHtml As String) As String
        Dim mDB As Integer, mData As String
        mDB = 0
        mData = ""
        eInsertDiscussion = mHtml
    End Function

    ''' <summary>
    ''' Deletes a recipe and its ingredients. It also deletes their picture files from disk when no
    ''' remaining row still uses the same file name. It returns False only when the DELETE on Recipe
    ''' does not report "OK". The result of the ingredient delete is not checked.
    ''' </summary>
    Public Function mDeleteRecipe(ByVal mRecipe_ID As String) As Boolean
        Dim mRec, RPicture(1) As String, A As Integer
        mDeleteRecipe = True
        RPicture(0) = ""
        RPicture(1) = ""
        ' Both picture names are read before the DELETE, because they cannot be read once the row
        ' is gone.
        mRec = Firebird.SelectSQL("SELECT rPicture FROM Recipe WHERE rID='" & Replace(mRecipe_ID, "'", "''") & "'")
        If mRec <> "" Then
            RPicture(0) = mRec
        End If

        mRec = Firebird.SelectSQL("SELECT rPictureAuthor FROM Recipe WHERE rID='" & Replace(mRecipe_ID, "'", "''") & "'")
        If mRec <> "" Then
            ReDim Preserve RPicture(1)
            RPicture(1) = mRec
        End If

        mRec = AuxiliaryFunction.ExecuteSQL("DELETE FROM Recipe WHERE rID='" & Replace(mRecipe_ID, "'", "''") & "'", "")

        If mRec = "OK" Then


            'Vymazani obrazku v hlavnim receptu
            If RPicture(0) <> "" Then
                ' Several recipes can point to the same file name. The file is removed only when
                ' the count of remaining recipes using it is "0", and this count runs after the
                ' delete so the deleted recipe is not included.
                If Firebird.SelectSQL("SELECT count(rID) FROM Recipe WHERE rPicture='" & Replace(RPicture(0), "'", "''") & "'") = "0" Then
                    If File.Exists(App.Path & "\" & App.PicturesPath & "\Main\" & RPicture(0)) Then mRemoveFile(App.Path & "\" & App.PicturesPath & "\Main\" & RPicture(0))
                End If
            End If
            'Vymazani obrazku v autroskem receptu
            If RPicture(1) <> "" Then
                If Firebird.SelectSQL("SELECT count(rID) FROM Recipe WHERE rPictureAuthor='" & Replace(RPicture(1), "'", "''") & "'") = "0" Then
                    If File.Exists(App.Path & "\" & App.PicturesPath & "\Author\" & RPicture(1)) Then mRemoveFile(App.Path & "\" & App.PicturesPath & "\Author\" & RPicture(1))
                End If
            End If
            'Vymazani Ingredienci
            Dim RIngredients() As String
            ' Ingredient picture names are collected before their rows are deleted. Each name is
            ' then counted against the remaining ingredients, so a file shared with another recipe
            ' is kept.
            RIngredients = Firebird.SelectSQLArray("SELECT rPicture FROM Ingredients WHERE rRecipe_ID='" & Replace(mRecipe_ID, "'", "''") & "'")
            AuxiliaryFunction.ExecuteSQL("DELETE FROM Ingredients WHERE rRecipe_ID='" & Replace(mRecipe_ID, "'", "''") & "'", "")
            For A = 0 To UBound(RIngredients)
                If RIngredients(A) <> "" Then
                    If Firebird.SelectSQL("SELECT count(rID) FROM Ingredients WHERE rPicture='" & Replace(RIngredients(A), "'", "''") & "'") = "0" Then
                        If File.Exists(App.Path & "\" & App.PicturesPath & "\Ingredient\" & RIngredients(A)) Then mRemoveFile(App.Path & "\" & App.PicturesPath & "\Ingredient\" & RIngredients(A))
                    End If
                End If
            Next A

        Else
            mDeleteRecipe = False
        End If

    End Function

    ''' <summary>
    ''' Marks a recipe with both error flags set to 1. It returns True only when ExecuteSQL reports
    ''' "OK".
    ''' </summary>
    Public Function mErrorRecipe(ByVal mRecipe_ID As String) As Boolean
        Dim mRec As String
        mRec = AuxiliaryFunction.ExecuteSQL("UPDATE Recipe SET rIsErrorRecipe = 1, rErrorSending = 1 WHERE rID = '" & Replace(mRecipe_ID, "'", "''") & "';", "")
        If mRec = "OK" Then
            mErrorRecipe = True
        Else
            mErrorRecipe = False
        End If
    End Function


    ''' <summary>
    ''' Checks network availability only when App.CheckConnectionInternet is 0. For any other
    ''' setting the function ends without Return and gives False.
    ''' </summary>
    Public Function IsConnectNet() As Boolean
        If App.CheckConnectionInternet = 0 Then Return My.Computer.Network.IsAvailable
    End Function

    ''' <summary>
    ''' Downloads mAddress/mFile to App.Path &amp; mDir &amp; "\" &amp; mSaveFile. mSaveFile
    ''' defaults to mFile. mDir is appended straight to App.Path, so a non-empty mDir must start
    ''' with a backslash. It returns the saved path only when the file exists afterwards. Any
    ''' exception gives "".
    ''' </summary>
    Public Function mDownload(ByVal mAddress As String, ByVal mFile As String, Optional ByVal mDir As String = "", Optional ByVal mShowUI As Boolean = True, Optional ByVal mSaveFile As String = "") As String
        mDownload = ""

        If mSaveFile = "" Then mSaveFile = mFile

        Try
            ' The empty user name and password, the 10000 ms timeout and overwrite set to True are
            ' passed to DownloadFile. mShowUI decides whether its progress dialog appears.
            My.Computer.Network.DownloadFile(mAddress & "/" & mFile, App.Path & mDir & "\" & mSaveFile, "", "", mShowUI, 10000, True)
            If File.Exists(App.Path & mDir & "\" & mSaveFile) Then
                mDownload = App.Path & mDir & "\" & mSaveFile
            Else
                mDownload = ""
            End If
        Catch
            mDownload = ""
        End Try

    End Function

    ''' <summary>
    ''' Reads the published version string when online. It sets mNewVersion to its first two
    ''' dot-separated parts and returns True when that version is newer than the running one. The
    ''' string must contain at least one dot. Example: running 2.5 against "2.7" gives True, against
    ''' "3.0" gives True, and against "2.5" gives False.
    ''' </summary>
    Public Function mCheckUpdate(ByRef mNewVersion As String) As Boolean
        Dim mVersion As String
        Dim mArrayVersion() As String

        mCheckUpdate = False
        If App.OnlineRunning = True Then

            mVersion = DownloadInfoFile("http://www.recipes.example/ecb_898522RWUF11ver.php?id=APP_ID_PLACEHOLDER")

            If mVersion <> "" Then
                mArrayVersion = Split(mVersion, ".")
                mNewVersion = mArrayVersion(0) & "." & mArrayVersion(1)
                ' Option Strict Off lets the Integer major and minor numbers be compared with the
                ' string parts. Minor is compared only when the majors are equal.
                If My.Application.Info.Version.Major < mArrayVersion(0) Then
                    mCheckUpdate = True
                ElseIf My.Application.Info.Version.Major = mArrayVersion(0) And My.Application.Info.Version.Minor < mArrayVersion(1) Then
                    mCheckUpdate = True
                Else
                    mCheckUpdate = False
                End If

            End If

        End If
    End Function

    ''' <summary>
    ''' Downloads the pack list and counts the packs not yet recorded in DownloadedPacks.
    ''' mCountNewRecipesPacks is reset to 0. mCounRecipes is not reset, so the recipe counts are
    ''' added to the caller's value. It returns True when at least one new pack is found.
    ''' </summary>
    Public Function mCheckPackRecipes(ByRef mCountNewRecipesPacks As Integer, ByRef mCounRecipes As Integer, ByRef mFCPackagesList As DataGridView, Optional ByVal GetCheckListBox As Boolean = False) As Boolean
        Dim mRec As String, mArr() As String, mArr2() As Object, I, mPozice As Integer, mSumRecipes As String, mDowloadedPacks As String, mFolder As String
        mFolder = ""
        mDowloadedPacks = ""
        mSumRecipes = ""
        mCountNewRecipesPacks = 0
        mCheckPackRecipes = False
        If App.OnlineRunning Then
            ' When GetCheckListBox is set, the grid is cleared first so that row index mPozice
            ' matches the row just added.
            If GetCheckListBox Then
                mFCPackagesList.Rows.Clear()
            End If

            mRec = DownloadInfoFile("http://www.recipes.example/ek_815D3WN9F0Q.php")
            If mRec <> "" Then
                ' The list has one pack per line. Each line has "|"-separated fields: name, a
                ' second field and a recipe count. Lines with fewer than three fields are skipped.
                mArr = Split(mRec, vbLf)
                mPozice = 0
                For I = 0 To UBound(mArr)
                    mArr2 = Split(mArr(I), "|")
                    If UBound(mArr2) > 1 Then
                        ' A pack counts as downloaded when DownloadedPacks holds its name with
                        ' ".ecf" appended.
                        If Firebird.SelectSQL("SELECT rName FROM DownloadedPacks WHERE rName = '" & Replace(mArr2(0), "'", "''") & ".ecf'") = "" Then
                            mCounRecipes = mCounRecipes + CInt(mArr2(2))
                            mCountNewRecipesPacks = mCountNewRecipesPacks + 1
                            mCheckPackRecipes = True
                            If GetCheckListBox Then
                                mFolder = mArr2(0)
                                mFCPackagesList.Rows.Add()
                                ' Grid columns: 0 is the pack name, 1 is a check preset to True, 2
                                ' is the .ecf file name, 3 is the recipe count and 4 is the second
                                ' field from the list.
                                mFCPackagesList.Item(0, mPozice).Value = mArr2(0)
                                mFCPackagesList.Item(1, mPozice).Value = True
                                mFCPackagesList.Item(2, mPozice).Value = mArr2(0) & ".ecf"
                                mFCPackagesList.Item(3, mPozice).Value = mArr2(2)
                                mFCPackagesList.Item(4, mPozice).Value = mArr2(1)
                            End If
                            mPozice = mPozice + 1
                        End If
                    End If
                Next I

            End If
        End If
    End Function

    ''' <summary>
    ''' Returns a numbered suffix for a file name. It gives "-001" when mFile-001 with the suffix
    ''' does not exist. Otherwise it tries numbers from 2 upward, formatted by DoplnZnak with "0"
    ''' and 3, and returns the first that does not exist. Example: -001 and -002 exist, so mPNumber
    ''' stops at 3. A gap after -001 is found, but -001 itself is only checked first.
    ''' </summary>
    Public Function FindFreeFileNumber(ByVal mFile As String, ByVal mFileSuffix As String) As String
        If File.Exists(mFile & "-001" & mFileSuffix) Then
            Dim mPNumber As Integer
            mPNumber = 2
            ' The condition is never met, so the loop runs until Exit Do finds an unused number.
            Do Until True <> True
                If Not File.Exists(mFile & "-" & DoplnZnak(mPNumber, "0", 3) & mFileSuffix) Then
                    Exit Do
                Else
                    mPNumber = mPNumber + 1
                End If
            Loop
            FindFreeFileNumber = "-" & DoplnZnak(mPNumber, "0", 3)
        Else
            FindFreeFileNumber = "-001"
        End If
    End Function

    ''' <summary>
    ''' Picks a word form by count and passes it through Lng: 1 takes m1Word, 2 to 4 take m2Word,
    ''' and 0 or 5 and above take m3Word. Negative values fall into Is &lt; 5 and get m2Word.
    ''' </summary>
    Public Function mConvertWord(ByVal mValue As Integer, ByVal m1Word As String, ByVal m2Word As String, ByVal m3Word As String) As String
        Select Case mValue
            Case 0 : mConvertWord = Lng(m3Word)
            Case 1 : mConvertWord = Lng(m1Word)
            Case Is < 5 : mConvertWord = Lng(m2Word)
            Case Else : mConvertWord = Lng(m3Word)
        End Select
    End Function

End Module

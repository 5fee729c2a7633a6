Option Strict Off
Option Explicit On

Partial Module Functions


    ''' <summary>
    ''' Upravuje řetězec pro uložení do DB
    ''' </summary>
    ''' <param name="mValue">Vstupní řetězec</param>
    ''' <param name="mTyp">0 = String, 1 = Numeric, 2 = Boolean, 3 = Date, 4 = Int as String</param>
    ''' <returns>Upravený řetězec</returns>
    ''' <remarks></remarks>
    Public Function SaveField(ByVal mValue As String, ByVal mTyp As Integer) As String
        ' Any mTyp outside 0–4 returns the literal NULL.
        SaveField = "NULL"
        If mTyp = 0 Then
            '' Varchar
            If Trim(mValue) = "" Then
                SaveField = "NULL"
                Exit Function
            Else
                ' CleanString replaces ' with ´, so the value cannot end the SQL literal early.
                ' For example, O'Neil becomes 'O´Neil'.
                SaveField = "'" & CleanString(mValue) & "'"
                Exit Function
            End If
        ElseIf mTyp = 1 Then
            '' Numeric
            If mValue = "" Or Not (IsNumeric(mValue)) Then
                ' Empty or non-numeric input is stored as 0, never NULL.
                SaveField = "0"
                Exit Function
            Else
                ' A decimal comma becomes a dot, so "3,5" is stored as 3.5.
                SaveField = ReplacedString(mValue, ",", ".")
                Exit Function
            End If
        ElseIf mTyp = 2 Then
            '' Boolean
            If mValue = "0" Or UCase(mValue) = "FALSE" Then
                SaveField = "0"
            ElseIf mValue = "1" Or UCase(mValue) = "TRUE" Then
                SaveField = "1"
            Else
                ' Any text other than 0/1/true/false counts as false.
                SaveField = "0"
            End If

            Exit Function
        ElseIf mTyp = 3 Then
            '' Date
            If IsDate(mValue) Then
                SaveField = eDateToInteger(CDate(mValue))
            Else
                ' An unparsable date is replaced by the current time rather than NULL.
                SaveField = eDateToInteger(CDate(CStr(Now)))
            End If
            Exit Function
        ElseIf mTyp = 4 Then
            '' Int as String
            If Trim(mValue) = "" Then
                ' Unlike type 0, an empty value becomes an empty string literal instead of NULL.
                SaveField = "''"
                Exit Function
            Else
                SaveField = "'" & CleanString(mValue) & "'"
                Exit Function
            End If
        End If
    End Function

    ''' <summary>
    ''' Všechny ' převede na ´, navíc vymaže koncové i počáteční mezery a entery
    ''' </summary>
    ''' <param name="StrText">Vstupní řetězec</param>
    ''' <returns>Upravený řetězec</returns>
    ''' <remarks></remarks>
    Public Function CleanString(ByVal StrText As String) As String
        Dim tmpString As String
        Dim C_Val As Double

        tmpString = RTrim(StrText)

        If tmpString <> "" Then
            '' Vymazání ukončovacích Enterů a mezer...
            While Right(tmpString, 1) = " " Or Right(tmpString, 1) = Chr(13) Or Right(tmpString, 1) = Chr(10)
                tmpString = Left(tmpString, Len(tmpString) - 1)
            End While

            While Left(tmpString, 1) = " " Or Left(tmpString, 1) = Chr(13) Or Left(tmpString, 1) = Chr(10)
                tmpString = Right(tmpString, Len(tmpString) - 1)
            End While

            ' Each pass replaces one quote, so the loop ends once none are left. For example,
            ' "a'b" becomes "a´b".
            While InStr(1, tmpString, "'") <> 0
                C_Val = InStr(1, tmpString, "'")
                tmpString = Left(tmpString, C_Val - 1) & "´" & Right(tmpString, Len(tmpString) - C_Val)
            End While
        End If

        CleanString = Trim(tmpString)
    End Function

    ''' <summary>
    ''' Všechny ´ převede na '
    ''' </summary>
    ''' <param name="StrText">Vstupní řetězec</param>
    ''' <returns>Upravený řetězec</returns>
    ''' <remarks></remarks>
    Public Function UnCleanString(ByVal StrText As String) As String
        Dim tmpString As String

        tmpString = RTrim(StrText)

        If tmpString <> "" Then
            ' This reverses the quote mapping of CleanString. Every ´ becomes ', including any
            ' that were in the original text.
            tmpString = ReplacedString(tmpString, "´", "'")
        End If

        UnCleanString = Trim(tmpString)
    End Function

    ''' <summary>
    ''' Rychlý clean
    ''' </summary>
    ''' <param name="StrText"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function QuickCleanString(ByVal StrText As String) As String
        Dim tmpString As String

        tmpString = RTrim(StrText)

        If tmpString <> "" Then
            '' Vymazání ukončovacích Enterů a mezer...
            While Right(tmpString, 1) = " " Or Right(tmpString, 1) = Chr(13) Or Right(tmpString, 1) = Chr(10)
                tmpString = Left(tmpString, Len(tmpString) - 1)
            End While

            While Left(tmpString, 1) = " " Or Left(tmpString, 1) = Chr(13) Or Left(tmpString, 1) = Chr(10)
                tmpString = Right(tmpString, Len(tmpString) - 1)
            End While
        End If

        ' Same trimming as CleanString, but quotes are left as they are.
        QuickCleanString = Trim(tmpString)
    End Function

    ''' <summary>
    ''' Změna velikosti fotografie
    ''' </summary>
    ''' <param name="mPicture">Objekt PictureBox</param>
    ''' <param name="mPathPicture">Cesta k obrázku</param>
    ''' <param name="mMaxSize">Maximální velikost obrázku</param>
    ''' <returns>Objekt PictureBox s změněnou velikostí obrázku</returns>
    ''' <remarks></remarks>
    Public Function eResizePicture(ByVal mPicture As PictureBox, ByVal mPathPicture As String, Optional ByVal mMaxSize As Integer = 350) As PictureBox
        Dim mHControl, mWControl As Long
        Dim mRatio As String
        Dim obrBitmap As Bitmap
        Dim obrBitmapOut As Bitmap
        Dim grBitmap As Graphics

        If Dir(mPathPicture) <> "" Then
            mPicture.Image = Image.FromFile(mPathPicture.Replace("\"c, IO.Path.DirectorySeparatorChar))

            ' AutoSize makes the control take the image's size, so the next lines read the
            ' picture's own dimensions.
            mPicture.SizeMode = PictureBoxSizeMode.AutoSize

            mHControl = mPicture.Image.Height
            mWControl = mPicture.Image.Width

            If mHControl > mMaxSize Or mWControl > mMaxSize Then
                ' The ratio scales the longer side down to mMaxSize. For example, 700×350 with a
                ' maximum of 350 gives a ratio of 0.5 and an output of 350×175.
                If mHControl - mMaxSize > mWControl - mMaxSize Then
                    mRatio = mMaxSize / mHControl
                Else
                    mRatio = mMaxSize / mWControl
                End If

                ' The ratio goes through a string and back, and both directions use the current
                ' culture.
                Dim sngRatio As Single = Single.Parse(mRatio)

                obrBitmap = New Bitmap(mPicture.Image)
                obrBitmapOut = New Bitmap(CInt(obrBitmap.Width * sngRatio), CInt(obrBitmap.Height * sngRatio))
                grBitmap = Graphics.FromImage(obrBitmapOut)
                grBitmap.DrawImage(obrBitmap, 0, 0, obrBitmapOut.Width + 1, obrBitmapOut.Height + 1)
                grBitmap.Dispose()
                obrBitmap.Dispose()
                Dim mOldImage As Image = mPicture.Image
                mPicture.Image = obrBitmapOut
                mOldImage.Dispose()
            End If
        End If

        eResizePicture = mPicture

        ' This is set even when the file was not found, so the control stretches whatever image it
        ' already holds.
        mPicture.SizeMode = PictureBoxSizeMode.StretchImage

    End Function

    ''' <summary>
    ''' Zmenší velikost obrázku a zachová poměr stran - pro zobrazení
    ''' </summary>
    ''' <param name="mPicture">Objekt PictureBox</param>
    ''' <param name="mPictureName">Jméno zobrazeného obrázku</param>
    ''' <param name="mMaxSize">Maximální velikost</param>
    ''' <returns>Objekt PictureBox ve změněné velikosti</returns>
    ''' <remarks></remarks>
    Public Function eResizeViewPicture(ByRef mPicture As PictureBox, ByRef mPictureName As String, Optional ByVal mMaxSize As Integer = 300) As PictureBox
        Dim mRatio As String

        ' When the name is not blank, mPicture.Image must be set, because its size is read.
        If Trim(mPictureName) <> "" Then
            ' The longer side is capped at mMaxSize and the aspect ratio is kept. For example,
            ' 600×400 with a maximum of 300 gives 300×200.
            If mPicture.Image.Width > mPicture.Image.Height Then
                If mPicture.Image.Width > mMaxSize Then
                    mPicture.Width = mMaxSize
                    mRatio = mPicture.Image.Height / mPicture.Image.Width
                    mPicture.Height = mMaxSize * mRatio
                Else
                    mPicture.Width = mPicture.Image.Width
                    mPicture.Height = mPicture.Image.Height
                End If
            Else
                If mPicture.Image.Height > mMaxSize Then
                    mPicture.Height = mMaxSize
                    mRatio = mPicture.Image.Width / mPicture.Image.Height
                    mPicture.Width = mMaxSize * mRatio
                Else
                    mPicture.Width = mPicture.Image.Width
                    mPicture.Height = mPicture.Image.Height
                End If
            End If
        Else
            ' A blank name clears the picture and resets the control to a square of mMaxSize.
            mPicture.Image = Nothing
            mPicture.Width = mMaxSize
            mPicture.Height = mMaxSize
        End If

        eResizeViewPicture = mPicture

    End Function

    ''' <summary>
    ''' Zkontroluje zda je přítomná hodnota, jinak zobrazí chybové hlášení a zaměří
    ''' </summary>
    ''' <param name="mPolozka">Kovalidovaná složka (ComboBox, TextBox, DateTimePicker, NumericUpDown)</param>
    ''' <param name="mNoValue">Určení jméno hodnoty není přítomna</param>
    ''' <returns>Zda je hodnota přítomna</returns>
    ''' <remarks></remarks>
    Public Function mItemValidate(ByVal mPolozka As Object, ByVal mNoValue As String) As Boolean
        mItemValidate = True

        If TypeOf mPolozka Is TextBox Then
            ' The text box fails when its trimmed text equals mNoValue.
            If Trim(mPolozka.Text) = mNoValue Then GoTo Chyba
        ElseIf TypeOf mPolozka Is ComboBox Then
            If mPolozka.Name = "FTCategory" Then
                ' Combo items whose text starts with an em dash count as no selection.
                If mPolozka.SelectedIndex = -1 Or Left(mPolozka.Text, 1) = "—" Then GoTo Chyba
            ElseIf mPolozka.Name = "FTUnit" Then
                If mPolozka.Text = "" Then GoTo Chyba
            Else
                If FEditRecipe.FTCategory.SelectedIndex = -1 Then GoTo Chyba
            End If
        ElseIf TypeOf mPolozka Is DateTimePicker Then
            If Not IsDate(mPolozka.text) Then GoTo Chyba
        ElseIf TypeOf mPolozka Is NumericUpDown Then
            If Not IsNumeric(mPolozka.text) Then GoTo Chyba
        End If

Konec:
        Exit Function
Chyba:
        mPolozka.Focus()
        mItemValidate = False
        ' The control's Tag must hold a Lng key, because the message names the field through it.
        MsgBox(Lng("ERR00010") & " '" & Lng(mPolozka.Tag) & "'.", MsgBoxStyle.Critical, Lng("ERR00011"))
        GoTo Konec
    End Function


    ''' <summary>
    ''' Rozbalení souboru Zip s odkódováním
    ''' </summary>
    ''' <param name="mZipPath">Cesta k souboru, který chceme rozbalit</param>
    ''' <param name="mUnzipPath">Cesta do adresáře s rozbalenými soubory</param>
    ''' <returns>Vrací cestu na rozbalené soubory</returns>
    ''' <remarks></remarks>
    Public Function eUnZipFile(ByVal mZipPath As String, Optional ByVal mUnzipPath As String = "\Temp\Tmp3", Optional ByVal NoDiacriticPassword As Boolean = True) As String

        Dim MyZip As New ICSharpCode.SharpZipLib.Zip.FastZip
        Dim ZipPath() As String
        Dim i As Integer
        Dim mPathFile As String

        Try
            '' Kontrola a vymazání adresáře pro rozbalení
            If Dir(App.Path & mUnzipPath & "\*.*") <> "" Then ClearDirectory(App.Path & mUnzipPath)
            ' The three subfolders are removed recursively, so content from an earlier extraction
            ' does not mix with the new one.
            If System.IO.Directory.Exists(App.Path & mUnzipPath & "\Author") Then System.IO.Directory.Delete(App.Path & mUnzipPath & "\Author", True)
            If System.IO.Directory.Exists(App.Path & mUnzipPath & "\Ingredient") Then System.IO.Directory.Delete(App.Path & mUnzipPath & "\Ingredient", True)
            If System.IO.Directory.Exists(App.Path & mUnzipPath & "\Main") Then System.IO.Directory.Delete(App.Path & mUnzipPath & "\Main", True)

            MyZip.CreateEmptyDirectories = True

            '' Kopie vybraného souboru (protože se musí potom odkódovat)
            If Dir(App.Path & "\Temp\Tmp2\*.*") <> "" Then ClearDirectory(App.Path & "\Temp\Tmp2")

            ' The header is rewritten in place, so only a copy in Tmp2 is changed. The user's file
            ' keeps its "EC" header.
            mPathFile = App.Path & "\Temp\Tmp2\" & mFileSuck(mZipPath)
            FileCopy(mZipPath, mPathFile)
            ' The copy's first two bytes are turned back from "EC" into the standard "PK" zip
            ' signature here. This must happen before the entry check and extraction, because
            ' SharpZipLib cannot open the file while it still starts with "EC".
            eUnCodeZip(mPathFile)

            '' Nastavení hesla k souboru, varianta bez diakritiky z důvodu kompatibility verzí
            If NoDiacriticPassword Then
                ' The password choice here must match the one in eZipFile. An archive opens only
                ' with the same NoDiacriticPassword value it was written with.
                MyZip.Password = "nVILqaFbJRvToRjVmLKdPWvruS01QCj0yXu97"
            Else
                MyZip.Password = "nV" & ChrW(160) & "V?" & ChrW(131) & "Ô" & Chr(37) & "^ý" & ChrW(167) & "jG:b" & ChrW(160) & "iO" & ChrW(181) & "Ý¤KS?Ú—í}N9'ëZç" & ChrW(152) & "O]?Mý"
            End If

            MyZip.RestoreAttributesOnExtract = True
            MyZip.RestoreDateTimeOnExtract = True
            MyZip.CreateEmptyDirectories = True

            '' Kontrola cest položek archivu vůči cílovému adresáři
            eCheckZipEntries(mPathFile, App.Path & mUnzipPath & "\")

            '' Provedení rozbalení do cílového adresáře
            ZipPath = Split("ecd;jpg;gif;bmp;jpeg;tif", ";")
            ' Each pass extracts only entries that match one filter from the list. Entries
            ' matching none of the filters stay in the archive.
            For i = 0 To UBound(ZipPath)
                MyZip.ExtractZip(mPathFile, App.Path & mUnzipPath & "\", ZipPath(i))
            Next i

            '' Vymaže Tmp2 po rozbalení
            ClearDirectory(App.Path & "\Temp\Tmp2")

            eUnZipFile = App.Path & mUnzipPath & "\"
        Catch
            ' Any failure is appended to LogText and signalled only by the empty return value, so
            ' callers must test for "".
            LogText = LogText & "ERR Unzip file" & vbNewLine & _
                                Err.Description & vbNewLine & vbNewLine
            eUnZipFile = ""
        End Try

    End Function

    ''' <summary>
    ''' Ověří, že všechny položky archivu leží uvnitř cílového adresáře
    ''' </summary>
    ''' <param name="mZipFile">Cesta k souboru Zip</param>
    ''' <param name="mTargetDir">Cílový adresář</param>
    ''' <remarks></remarks>
    Private Sub eCheckZipEntries(ByVal mZipFile As String, ByVal mTargetDir As String)
        ' GetFullPath resolves ".." segments before the prefix test. For example, base
        ' C:\App\Temp\Tmp3\ with entry "..\x.ecd" gives C:\App\Temp\x.ecd, which fails the test.
        Dim mBase As String = System.IO.Path.GetFullPath(mTargetDir)
        ' The trailing separator keeps a sibling such as C:\App\Temp\Tmp3x from passing a
        ' StartsWith check against C:\App\Temp\Tmp3.
        If Not mBase.EndsWith(System.IO.Path.DirectorySeparatorChar.ToString()) Then mBase = mBase & System.IO.Path.DirectorySeparatorChar

        Using mZip As New ICSharpCode.SharpZipLib.Zip.ZipFile(mZipFile)
            For Each mEntry As ICSharpCode.SharpZipLib.Zip.ZipEntry In mZip
                Dim mFull As String = System.IO.Path.GetFullPath(System.IO.Path.Combine(mBase, mEntry.Name.Replace("/"c, "\"c)))
                If Not mFull.StartsWith(mBase, StringComparison.OrdinalIgnoreCase) Then
                    ' This exception is caught by eUnZipFile, which then returns "" and extracts
                    ' nothing.
                    Throw New System.IO.IOException("Invalid entry path in archive: " & mEntry.Name)
                End If
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Vytvoření zipu s heslem a jeho zakódování
    ''' </summary>
    ''' <param name="mDirectoryPathCompress">Adresář pro zazipování</param>
    ''' <param name="mZipName">Jméno zip souboru</param>
    ''' <returns>Cestu a jméno souboru</returns>
    ''' <remarks></remarks>
    Public Function eZipFile(ByVal mDirectoryPathCompress As String, ByVal mZipName As String, Optional ByVal NoDiacriticPassword As Boolean = True) As String
        '' vytvoření ZIP souboru s heslem a provedení jeho zakódování

        Dim MyZip As New ICSharpCode.SharpZipLib.Zip.FastZip

        eZipFile = ""

        '' Vymazání temp 3 pro následné kódování
        If Dir(App.Path & "\Temp\Tmp3\*.*") <> "" Then Kill(App.Path & "\Temp\Tmp3\*.*")

        MyZip.CreateEmptyDirectories = True

        ' CreateZip gets the folder with a trailing backslash added when it is missing.
        If Right(mDirectoryPathCompress, 1) <> "\" Then mDirectoryPathCompress = mDirectoryPathCompress & "\"

        '' Nastavení hesla k souboru, varianta bez diakritiky z důvodu kompatibility verzí
        If NoDiacriticPassword Then
            MyZip.Password = "nVILqaFbJRvToRjVmLKdPWvruS01QCj0yXu97"
        Else
            MyZip.Password = "nV" & ChrW(160) & "V?" & ChrW(131) & "Ô" & Chr(37) & "^ý" & ChrW(167) & "jG:b" & ChrW(160) & "iO" & ChrW(181) & "Ý¤KS?Ú—í}N9'ëZç" & ChrW(152) & "O]?Mý"
        End If
        ' Recurse is True and both filters are empty, so every file under the folder is packed.
        MyZip.CreateZip(App.Path & "\Temp\Tmp3\" & mZipName, mDirectoryPathCompress, True, "", "")

        ' Dir returns the first file name in Tmp3. The match relies on the Kill above having left
        ' the new archive as the only file.
        If Dir(App.Path & "\Temp\Tmp3\", FileAttribute.Normal) = mZipName Then
            eCodeZip(App.Path & "\Temp\Tmp3\" & mZipName)

            ' Checked again after the header rewrite. If the file is no longer found, "" is
            ' returned.
            If Dir(App.Path & "\Temp\Tmp3\", FileAttribute.Normal) = mZipName Then
                eZipFile = App.Path & "\Temp\Tmp3\" & mZipName
            End If
        End If
    End Function

    ''' <summary>
    ''' Zakódování Zip souboru
    ''' </summary>
    ''' <param name="Soubor">Cesta k souboru</param>
    ''' <remarks></remarks>
    Public Sub eCodeZip(ByVal Soubor As String)

        Dim mLUnit As Short
        Dim mStorno As String

        mLUnit = FreeFile()
        FileOpen(mLUnit, Soubor, OpenMode.Binary)
        mStorno = "EC"
        ' In Binary mode this writes the two bytes "EC" over the first two bytes of the file,
        ' replacing "PK". Nothing else in the file changes.
        FilePut(mLUnit, mStorno, 1, False)
        FileClose(mLUnit)

    End Sub

    ''' <summary>
    ''' Odkódování Zip souboru
    ''' </summary>
    ''' <param name="Soubor">Cesta k souboru</param>
    ''' <remarks></remarks>
    Public Sub eUnCodeZip(ByVal Soubor As String)

        Dim mLUnit As Short
        Dim mStorno As String

        mLUnit = FreeFile()
        FileOpen(mLUnit, Soubor, OpenMode.Binary)
        ' FileGet reads as many characters as the string already holds, so the two spaces set the
        ' read length to the two header bytes.
        mStorno = Space(2)
        FileGet(mLUnit, mStorno, 1, False)

        ' Only an "EC" header is rewritten. A file that already starts with "PK" is left
        ' untouched, so plain zip files open too.
        If mStorno = "EC" Then
            mStorno = "PK"
            FilePut(mLUnit, mStorno, 1, False)
        End If

        FileClose(mLUnit)

    End Sub

    ''' <summary>
    ''' Zjištění hlavičky Zip souboru
    ''' </summary>
    ''' <param name="Soubor">Cesta k souboru</param>
    ''' <returns></returns>
    ''' <remarks>Pokud soubor začíná EC nebo PK, vrací False - jinak True</remarks>
    Public Function mIsCode(ByRef Soubor As String) As Boolean

        Dim mLUnit As Short
        Dim mStorno As String

        mLUnit = FreeFile()
        FileOpen(mLUnit, Soubor, OpenMode.Binary)
        mStorno = Space(2)
        FileGet(mLUnit, mStorno, 1, False)
        FileClose(mLUnit)

        ' Returns True only when the file starts with neither "EC" nor "PK".
        mIsCode = Not (mStorno = "EC" Or mStorno = "PK")

    End Function

    ''' <summary>
    ''' Získání jména souboru na zadané cestě
    ''' </summary>
    ''' <param name="mPathFile">Cesta k souboru</param>
    ''' <returns>Jméno souboru</returns>
    ''' <remarks></remarks>
    Public Function mFileSuck(ByVal mPathFile As String) As String

        mFileSuck = mPathFile

        If mPathFile = "" Then Exit Function

        ' Drops everything up to and including each backslash, so "C:\a\b.zip" gives "b.zip". A
        ' name with no backslash is returned unchanged. A slash counts as a backslash (Mono's paths).
        mPathFile = Replace(mPathFile, "/", "\")
        While InStr(mPathFile, "\") <> 0
            mPathFile = Right(mPathFile, Len(mPathFile) - InStr(mPathFile, "\"))
        End While

        mFileSuck = mPathFile

    End Function

End Module

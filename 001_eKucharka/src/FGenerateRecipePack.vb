' Builds recipe packs and publishes them from an admin form, and offers several one-off
' maintenance buttons. GeneratePack works through the Recipe table's flag columns. It selects or
' reuses the recipes stamped with a pack name and flags them with rAdminSend = 1. eExportECF then
' writes them to an .ecf file, which is uploaded by FTP and announced to the web over HTTP.
' PublicWebRecipes exports the same pack as XML for the website. The form also resizes pictures,
' rebuilds ingredient search text, and encodes and decodes a period code.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Xml
Imports ICSharpCode.SharpZipLib.Zip

Public Class FGenerateRecipePack

    ''' <summary>
    ''' Imported Win32 sleep; the calls below block the form's UI thread for the given milliseconds.
    ''' </summary>
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    Private Sub Button_Generate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Generate.Click

        GeneratePack(Text_Name.Text)
        ' The order matters: the first call stamps rPack on the chosen recipes and clears their
        ' rAdminSend flags. The second call then counts those recipes by rPack and flags them
        ' again instead of selecting new ones.
        GeneratePack(Text_Name.Text, True) 'též bez hesla

    End Sub


    Private Sub Button_Close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Close.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Checking the box moves the date to now, which in turn renames the pack through
    ''' Text_Date_ValueChanged.
    ''' </summary>
    Private Sub Text_IsPublic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_IsPublic.CheckedChanged
        If Text_IsPublic.Checked Then
            Text_Date.Value = Now()
        End If
    End Sub


    ''' <summary>
    ''' Builds pack mNamePack. With mNoPasswordDiacritic False, it also marks the recipes as sent,
    ''' uploads to updates/, posts pack details to the web and may publish XML. With True, it only
    ''' uploads to recipepack/ and clears the selection flags.
    ''' </summary>
    Sub GeneratePack(ByVal mNamePack As String, Optional ByVal mNoPasswordDiacritic As Boolean = False)

        Dim mResult As String
        Dim mCountRecipes As Integer

        Dim mWWWAnswer As Boolean = False

        ' Clears any leftover selection, because every later step identifies this pack's recipes
        ' only by rAdminSend = 1.
        ExecuteSQL("UPDATE Recipe SET rAdminSend = 0 WHERE rAdminSend = 1", "")

        ExecuteSQL("UPDATE Recipe SET rTemp = NULL WHERE NOT (rTemp = '' OR rTemp IS NULL)", "")

        ' A nonzero count means the pack name already exists, so its recipes are reused rather
        ' than new ones being chosen.
        mCountRecipes = SelectSQL("SELECT count(*) FROM Recipe WHERE rPack = " & SaveField(mNamePack, 0))
        If mCountRecipes = 0 Then
            ' Its returned count is taken as the number of unsent, unpacked recipes it flagged,
            ' capped by Text_CountRecipes. Zero aborts before any export, and the Temp cleanup at
            ' the end is skipped too.
            mCountRecipes = MassCorrectSQLRange("rAdminSending = 0 AND rAdminSend = 0 AND rPack is NULL", "rAdminSend = 1", "rAdminSend = 1", Text_CountRecipes.Value)
            If mCountRecipes = 0 Then
                MsgBox("Chyba při výběru receptů!")
                Exit Sub
            End If
            ExecuteSQL("UPDATE Recipe SET rPack = " & SaveField(mNamePack, 0) & " WHERE rAdminSend = 1", "")
        Else
            ExecuteSQL("UPDATE Recipe SET rAdminSend = 1 WHERE rPack = " & SaveField(mNamePack, 0), "")
        End If


        ' eExportECF reports success with the exact string "True". Any other text is treated as an
        ' error message and shown to the user.
        mResult = eExportECF(App.Path & "\Sendrecipes", mNamePack, mNamePack, Text_Note.Text, True, "SELECT rID FROM Recipe WHERE rAdminSend = 1;", False, False, mNoPasswordDiacritic)
        If mResult = "True" Then 'Baliček se úspěšně vytvořil
            If Not mNoPasswordDiacritic Then
                ' Moves the flag from rAdminSend to rAdminSending, so later selections
                ' (rAdminSending = 0) never pick these recipes again.
                ExecuteSQL("UPDATE Recipe SET rAdminSending = 1 WHERE rAdminSend = 1", "")
                ExecuteSQL("UPDATE Recipe SET rAdminSend = 0 WHERE rAdminSend = 1", "")

                ' The size is read later for the web call, while the file still exists. It is sent
                ' as whole kilobytes, so 153600 bytes becomes "150 kB".
                Dim mPackSize As FileInfo = New FileInfo(App.Path & "\Sendrecipes\" & mNamePack & ".ecf")

                'Nahrání eCF souboru na server updates
                If Not UploadFTP(App.Path & "\Sendrecipes\" & mNamePack & ".ecf", "updates/") Then
                    MsgBox("Chyba při uloadingu")
                Else
                    mWWWAnswer = True
                End If

                'Zapsat informace o balíku na web
                If Not SendHttp("http://www.recipe-portal.example/ek_recpack.php?ekpsswd=YOUR_PASSWORD&recpack_name=" & mNamePack & "&recpack_note=" & Uri.EscapeDataString(Text_Note.Text) & "&recpack_public=" & mCInt(Text_IsPublic.Checked) & "&recpack_size=" & System.Math.Round(mPackSize.Length / 1024, 0) & " kB" & "&recpack_datepublic=" & Format(Text_Date.Value, "yyyyMMdd") & "&recpack_countrecipe=" & mCountRecipes, "OK") Then
                    MsgBox("Chyba odeslání na WWW" & vbCrLf & "http://www.recipe-portal.example/ek_recpack.php?ekpsswd=YOUR_PASSWORD&recpack_name=" & mNamePack & "&recpack_note=" & Text_Note.Text & "&recpack_public=" & mCInt(Text_IsPublic.Checked) & "&recpack_size=" & System.Math.Round(mPackSize.Length / 1024, 0) & " kB" & "&recpack_datepublic=" & Format(Text_Date.Value, "yyyyMMdd") & "&recpack_countrecipe=" & mCountRecipes)
                End If

                ' Fixed nine-second pause after the web call before the XML publication or the
                ' file deletion.
                Sleep(9000)

                If Check_Nahrat.Checked Then
                    'Nahrát XML na web
                    PublicWebRecipes(mNamePack)

                    Sleep(9000)
                End If

                ' The local .ecf is kept whenever the FTP upload failed.
                If mWWWAnswer = True Then
                    'Smazání vytvořeného eCF
                    File.Delete(App.Path & "\Sendrecipes\" & mNamePack & ".ecf")
                End If

            Else

                'Nahrání eCF souboru na server
                If Not UploadFTP(App.Path & "\Sendrecipes\" & mNamePack & ".ecf", "recipepack/") Then
                    MsgBox("Chyba při uloadingu")
                Else
                    mWWWAnswer = True
                End If

                'Zrušit příznaky v databázi
                ExecuteSQL("UPDATE Recipe SET rAdminSend = 0 WHERE rAdminSend = 1", "")

                'Smazání vytvořeného eCF
                If mWWWAnswer = True Then
                    File.Delete(App.Path & "\Sendrecipes\" & mNamePack & ".ecf")
                End If

            End If
        Else
            MsgBox("Chyba při vytváření balíčku!" & vbNewLine & mResult)
        End If

        ' Recursively removes these Temp\Tmp1 subfolders on both the success and the failure path
        ' of the export.
        Directory.Delete(App.Path & "\Temp\Tmp1\Author", True)
        Directory.Delete(App.Path & "\Temp\Tmp1\Ingredient", True)
        Directory.Delete(App.Path & "\Temp\Tmp1\Main", True)

    End Sub

    'Public WWW recipe from eCF
    Sub PublicWebRecipes(ByVal mNamePack As String)

        Dim mResult As String
        Dim mWherePack As String
        Dim mDate3, mDate4 As Date
        Dim mDateCorrect As String
        Dim mCountRec As Integer

        Dim pPath As String = App.Path & "\Sendrecipes"

        'Vytvoření eCF
        If mNamePack = "*" Then
            mWherePack = "SELECT rID FROM Recipe WHERE rAdminWebSending = 0 AND rAdminSending = 1"
        Else
            mWherePack = "SELECT rID FROM Recipe WHERE rPack = " & SaveField(mNamePack, 0)
        End If
        mResult = eExportECF(pPath, mNamePack, "", "", True, mWherePack, False, True, True) 'Bez hesla
        If mResult = "True" Then
            'Add File to FTP
            If Not UploadFTP(pPath & "\" & mNamePack & ".xml", "") Then
                MsgBox("Chyba při uloadingu")
                Exit Sub
            End If
            ' Counts the same selection by rewriting its SELECT clause, so the count always
            ' matches what was exported.
            mCountRec = SelectSQL(Replace(mWherePack, "SELECT rID", "SELECT count(*)"))
            'UPDATE: Update DB WWWAdminSend
            If mNamePack = "*" Then
                ExecuteSQL("UPDATE Recipe SET rAdminWebSending = 1 WHERE rAdminWebSending = 0 AND rAdminSending = 1", "")
            Else
                ExecuteSQL("UPDATE Recipe SET rAdminWebSending = 1 WHERE rPack = " & SaveField(mNamePack, 0), "")
            End If
            'Add query
            'DATE:
            mDate3 = Microsoft.VisualBasic.Strings.Right(mNamePack, 2) & "." & Mid(mNamePack, 5, 2) & "." & Microsoft.VisualBasic.Strings.Left(mNamePack, 4)
            ' The web publication date is thirty days after the pack date, sent back as yyyyMMdd.
            mDate4 = DateAdd(DateInterval.Day, 30, mDate3.Date)
            mDateCorrect = Format(mDate4, "yyyyMMdd")

            'WEBQuery
            If Not SendHttp("http://www.recipe-portal.example/nk_loadxml.php?xmlfile=" & mNamePack & ".xml&pubdat=" & mDateCorrect & "&ispub=1" & "&countrec=" & mCountRec, "OK") Then
                MsgBox("Chyba odeslání na WWW" & vbCrLf & "http://www.recipe-portal.example/nk_loadxml.php?xmlfile=" & mNamePack & ".xml&pubdat=" & mDateCorrect & "&ispub=1")
            End If

        Else
            MsgBox("Chyba při publikování balíčku na webu" & vbNewLine & mResult)
        End If


    End Sub


    Private Sub Button_GenerateAllPacks_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GenerateAllPacks.Click
        'vybrat a spočítat pomocí DB
        Dim mArray As String()
        Dim i As Integer

        ' GROUP BY gives one entry per distinct pack name. Each entry is regenerated with the
        ' password variant only.
        mArray = SelectSQLArray("SELECT rPack FROM Recipe WHERE rPack is NOT NULL GROUP BY rPack")

        For i = 0 To UBound(mArray)
            GeneratePack(mArray(i))
        Next

    End Sub


    Private Sub Button_FixPictures_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_FixPictures.Click
        'Oprava obrázků
        Dim i As Integer

        'Load names of pictures that needed fix
        Dim msPictures As String() = Directory.GetFiles(App.Path & "\Pictures\MainOld\")
        'Message
        FInfo.FProgress.Value = 0
        FInfo.Show()
        ' Math.Max guards the empty folder case, where UBound returns -1.
        FInfo.FProgress.Maximum = Math.Max(UBound(msPictures), 0)
        FInfo.FInfoText.Text = "Probíhá oprava obrázků ..."
        FInfo.Refresh()
        ' Every file in MainOld is passed to SaveImage, with 350 as its size argument, and written
        ' under the same file name into Pictures\Main.
        For i = 0 To UBound(msPictures)

            'Save pictures to correct path as a small images
            Call SaveImage(msPictures(i), App.Path & "\Pictures\Main\" & mFileSuck(msPictures(i)), 350)

            'Progress
            InfoRepainted(i)
        Next
        'Close Message
        FInfo.Hide()
    End Sub


    ''' <summary>
    ''' Fills rSearchText from each recipe's ingredient captions. Only local recipes with a NULL
    ''' value are processed, so a rerun touches just new recipes.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'Oprava kategorii
        'Z receptu najde všechny suroviny a převym to do hledaneho retezce rRecipe_ID

        Dim i, o As Integer
        Dim msRecipes As String()        'Array for male Recipes
        Dim msIngredients As String()
        Dim msIngredientsItems As String

        'Načtě všechny recepty kde není vyplněno rSearchText (tj. kód nebyl ještě nikdy vyplněn)
        msRecipes = SelectSQLArray("SELECT rID FROM Recipe WHERE rIsOnlineRecipe = 0 AND rSearchText is NULL")
        'Message
        FInfo.FProgress.Value = 0
        FInfo.Show()
        FInfo.FProgress.Maximum = UBound(msRecipes)
        FInfo.FInfoText.Text = "Probíhá oprava receptů ..."
        FInfo.Refresh()
        For i = 0 To UBound(msRecipes)
            'Výběr všech surovin k receptu
            msIngredients = SelectSQLArray("SELECT rCaption FROM Ingredients WHERE rRecipe_ID = " & SaveField(msRecipes(i), 0))
            ' Captions are joined with single spaces and trimmed. For example, "flour" and "milk"
            ' give "flour milk".
            msIngredientsItems = ""
            For o = 0 To UBound(msIngredients)
                'Vložit do rSearchText
                msIngredientsItems = msIngredientsItems & msIngredients(o) & " "
            Next
            msIngredientsItems = Trim(msIngredientsItems)
            'Update
            ExecuteSQL("UPDATE Recipe SET rSearchText = " & SaveField(msIngredientsItems, 0) & " WHERE rID = " & SaveField(msRecipes(i), 0), "")
            'Progress
            InfoRepainted(i)
        Next
        'Close Message
        FInfo.Hide()

    End Sub


    ''' <summary>
    ''' Scatters the six characters of each period field between GenerString filler, followed by the
    ''' EKID text and a final filler. The result is passed through MyCodeText and Encrypt. Mid
    ''' returns "" for positions beyond a short input.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim mOption(5), mNewOption(5) As String
        Dim i As Integer

        For i = 0 To 5
            mOption(i) = Mid(Text_FromPeriod.Text, i + 1, 1)
        Next

        For i = 0 To 5
            mNewOption(i) = Mid(Text_ToPeriod.Text, i + 1, 1)
        Next

        ' Resulting layout: 1 From(4), 2 From(0), 4 From(2), 5 From(1), 8 From(3), 9 To(0), 10
        ' From(5), 11 To(3), 13 To(1), 18 To(2), 21 To(4), 22 To(5), then EKID from 23.
        ' Button4_Click reads these positions back, which matches when each GenerString(n)
        ' contributes n characters.
        Text_GenerateCode.Text = Encrypt(MyCodeText(mOption(4) & mOption(0) & GenerString(1) & mOption(2) & mOption(1) & GenerString(2) & _
                                          mOption(3) & mNewOption(0) & mOption(5) & mNewOption(3) & GenerString(1) & mNewOption(1) & GenerString(4) & _
                                          mNewOption(2) & GenerString(2) & mNewOption(4) & mNewOption(5) & Text_EKID.Text & GenerString(8)), "YOUR_ENCRYPTION_KEY")
    End Sub


    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim mParametr As String

        ' Reverses Button3_Click by reading the fixed positions of the decrypted text.
        mParametr = MyDecodeText(Decrypt(Text_GenerateCode.Text, "YOUR_ENCRYPTION_KEY"))
        Text_FromPeriod.Text = Mid(mParametr, 2, 1) & _
                            Mid(mParametr, 5, 1) & _
                            Mid(mParametr, 4, 1) & _
                            Mid(mParametr, 8, 1) & _
                            Mid(mParametr, 1, 1) & _
                            Mid(mParametr, 10, 1)
        Text_ToPeriod.Text = Mid(mParametr, 9, 1) & _
                            Mid(mParametr, 13, 1) & _
                            Mid(mParametr, 18, 1) & _
                            Mid(mParametr, 11, 1) & _
                            Mid(mParametr, 21, 1) & _
                            Mid(mParametr, 22, 1)
        ' The 22 leading characters plus the 8-character trailing filler make 30. So a
        ' 40-character text yields a 10-character EKID starting at position 23.
        Text_EKID.Text = Mid(mParametr, 23, Len(mParametr) - 30)
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        LoadOldECF()

    End Sub


    ''' <summary>
    ''' The pack name always follows the chosen date as yyyyMMdd, the form PublicWebRecipes parses
    ''' back into a date.
    ''' </summary>
    Private Sub Text_Date_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Date.ValueChanged
        Text_Name.Text = Format(Text_Date.Value, "yyyyMMdd")
    End Sub


    ''' <summary>
    ''' Builds one INSERT per Units row. Statements are joined by a newline followed by "@".
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        'Builds INSERT commands for all records of the Units table

        Dim mArrayExp(,) As String          ' Array with fields
        Dim mSave_SelectField As String    ' Fields for select
        Dim mSave_From As String           ' Table name
        Dim mSave_SQL As String            ' Command for Firebird
        Dim mFieldReplace As String
        Dim i, o As Integer

        mSave_SQL = ""
        mFieldReplace = ""

        mSave_SelectField = "rID, rUnit, rUnitRate, rType, rParent_ID"
        mSave_From = "Units"

        mArrayExp = SelectSQLArrayExpanded("SELECT " & mSave_SelectField & " FROM " & mSave_From)
        ' SelectSQLArrayExpanded returns fields in the first dimension and rows in the second. So
        ' i walks the rows and o walks the fields of one row.
        For i = 0 To UBound(mArrayExp, 2)

            mFieldReplace = ""

            For o = 0 To UBound(mArrayExp, 1)
                ' The second argument of SaveField depends on the field index. Field 1 (rUnit)
                ' takes 0, as the text fields elsewhere in this form do, and the other fields take
                ' 1.
                If o = 10 Or o = 1 Or o = 12 Then
                    mFieldReplace = mFieldReplace & SaveField(mArrayExp(o, i), 0) & ","
                Else
                    mFieldReplace = mFieldReplace & SaveField(mArrayExp(o, i), 1) & ","
                End If
            Next o
            mSave_SQL = mSave_SQL & "INSERT INTO " & mSave_From & " (" & mSave_SelectField & ") VALUES (" & RemoveLastSeparator(mFieldReplace, ",") & ")" & vbNewLine & "@"

        Next i

        mSave_SQL = RemoveLastSeparator(mSave_SQL, vbNewLine)

        mFieldReplace = ""

    End Sub


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        'Procedure for output record from Recipe
        MsgBox(RetrieveTableRecords(0, "SELECT * FROM Recipe", FMain.FGrid, False))
    End Sub


    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'Přegenerovat všechny balíčky Recipes
        Dim mArray = SelectSQLArray("SELECT rPack FROM Recipe WHERE rPack is NOT NULL GROUP BY rPack")
        ' Regenerates the no-password variant for pack names from index 72 of the distinct list
        ' onward, skipping the earlier entries.
        For i = 72 To UBound(mArray)
            GeneratePack(mArray(i), True)
        Next
    End Sub
End Class

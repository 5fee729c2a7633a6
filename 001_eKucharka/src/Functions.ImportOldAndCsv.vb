Option Strict Off
Option Explicit On

Imports GoogleTranslateAPI
Imports System
Imports FirebirdSql.Data.FirebirdClient
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports System.IO
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports Microsoft
Imports System.Net.Mail
Imports System.Reflection
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Partial Module Functions

    Friend Function eImportRecipeFile18(ByVal EcfFile As String, ByRef ChangedRecipes As Integer, ByRef ImportedRecipes As Integer, ByRef NoChangedRecipes As Integer, ByRef ErrorIportedRecipes As Integer, ByRef ErrorPasswordRecipe As Integer, ByRef ErrorNoAccessPackRecipes As Integer) As Boolean
        ' Funkce provede import receptu pro verzi 1.8 
        '
        ' Vstup: ECF : cesta k importujemu souboru
        '
        ' Vystup: ChangedRecipes - pocet zmenenych receptu
        ' Vystup: ImportedRecipes - pocet importovanych receptu
        ' Vystup: NoChangedRecipes - pocet receptu se kterymi se nic nedelo
        ' Vystup: ErrorIportedRecipes - pocet receptu u kterych se vyskytla chyba pri importu
        ' ErrorPasswordRecipe - pocet receptu nemusime importovat jelikoz nejsou ecf nebo nemaji spravne heslo
        ' ErrorNoAccessPackRecipes - pocet receptu u kterych nemame pravo na dany pack
        '
        ' Vraci: True - funkce uspesne skoncila
        '        False - funkce se neprovedla
        ' Od 1.9 jiz obsahuje informace o packu
        Dim f As Integer
        Dim TempPath As String
        Dim ListRecipesFiles() As String
        Dim ListMedia() As String
        Dim Recipes() As Recipe
        Dim DetailRecipe() As String
        Dim Ingredi(5, 0) As String
        Dim Saved As Integer
        Dim PackID As String

        ' Set to False below only when the file is not an ECF file.
        eImportRecipeFile18 = True
        ChangedRecipes = 0
        ImportedRecipes = 0
        NoChangedRecipes = 0
        ErrorIportedRecipes = 0
        ErrorPasswordRecipe = 0

        Dim c As Integer

        PackID = mFileSuck(EcfFile)
        ' Drops the last four characters, the length of ".ecf". A value shorter than four
        ' characters makes Left throw.
        PackID = Left(PackID, Len(PackID) - 4)

        If LCase(Right(EcfFile, 4)) = ".ecf" Then
            ' Emptied first so files left from an earlier import are not parsed again.
            ClearDirectory(App.Path & "\Temp\Tmp1")       ' Vycisti docasny odkladaci adresar

            TempPath = eUnZipFile(EcfFile, "\Temp\Tmp1", True)   ' Rozbali soubor s prislusnym receptem

            ' Nacte nazvy ECD souboru a nasledne je prohledava
            ListRecipesFiles = Directory.GetFiles(TempPath)

            Dim dListA() As String = Split("rID;rName;rCategory_ID;rBodyCount;rTime;rRating;rDifficulty;rAuthor;rCheck;rPicture;rNote;rNoConversion;rUnit;rPack", ";")
            Dim dListI() As String = Split("rID;rIsTitle;rPicture;rQuantity;rCaption;rUnit", ";")
            Dim dListP() As String = Split("rID;rIsTitle;rMedia;rCaption", ";")

            For f = 0 To UBound(ListRecipesFiles)
                ' Nacte hlavni soubor receptu, tento soubor pouziva seznam suroviny, kroku a podobne
                If UCase(Right(ListRecipesFiles(f), 4)) = ".ECD" Then
                    Recipes = mParseCSV(ListRecipesFiles(f), Chr(34) & "|" & Chr(34))
                    For c = 0 To UBound(Recipes)
                        ' Index order must match the field names in dListA, because both are
                        ' handed to the save together.
                        ReDim Preserve DetailRecipe(13)

                        DetailRecipe(0) = Recipes(c).Id
                        DetailRecipe(1) = Recipes(c).Name
                        DetailRecipe(2) = Recipes(c).Category
                        DetailRecipe(3) = Recipes(c).BodyCount
                        DetailRecipe(4) = Recipes(c).Time
                        DetailRecipe(5) = Recipes(c).Rating
                        DetailRecipe(6) = Recipes(c).Difficulty
                        DetailRecipe(7) = Recipes(c).Author
                        DetailRecipe(8) = Recipes(c).IsCheck
                        DetailRecipe(9) = Recipes(c).Picture
                        DetailRecipe(10) = Recipes(c).Note
                        DetailRecipe(11) = Recipes(c).IsNoConversion   ' od 1.9 nerozlisuje konverzi
                        DetailRecipe(12) = "NULL"      ' od 1.9 detail polozka, zde jiz nepouzit
                        ' Body count 1 to 4 gives "porce", 5 and above gives "porcí". Zero,
                        ' negative or non-numeric counts keep "NULL".
                        If mCInt(DetailRecipe(3)) > 0 And mCInt(DetailRecipe(3)) < 5 Then
                            DetailRecipe(12) = "porce"
                        ElseIf mCInt(DetailRecipe(3)) > 4 Then
                            DetailRecipe(12) = "porcí"
                        End If
                        DetailRecipe(13) = PackID

                        ' Nacte ingredience
                        For i As Integer = 0 To UBound(Recipes(c).Ingredients_)
                            ' Only the last dimension can grow with Preserve, so rows are the
                            ' second index. The first pass cuts the array to one row, so no rows
                            ' from the previous recipe remain.
                            ReDim Preserve Ingredi(5, i)
                            Ingredi(0, i) = Recipes(c).Ingredients_(i).id
                            Ingredi(1, i) = Recipes(c).Ingredients_(i).IsTitle
                            Ingredi(2, i) = Recipes(c).Ingredients_(i).Picture
                            Ingredi(3, i) = Recipes(c).Ingredients_(i).Quantity
                            Ingredi(4, i) = Recipes(c).Ingredients_(i).Text
                            Ingredi(5, i) = Recipes(c).Ingredients_(i).Unit
                        Next i

                        Saved = eQuickSaveRecipe(DetailRecipe(0), dListA, DetailRecipe, dListI, _
                                Ingredi, "", False, "")
                        ' Any result other than 0 to 3 is counted nowhere.
                        Select Case Saved
                            Case 0 : ImportedRecipes += 1
                            Case 1 : ChangedRecipes += 1
                            Case 2 : NoChangedRecipes += 1
                            Case 3 : ErrorIportedRecipes += 1
                        End Select
                        ' Progress counts from 1 within the current file and starts again for each
                        ' file.
                        InfoRepainted(c + 1)
                    Next c
                End If
            Next f

            ListMedia = Directory.GetFiles(App.Path & "\Temp\Tmp1")
            For f = 0 To UBound(ListMedia)
                If LCase(Right(ListMedia(f), 4)) = ".JPG" Then
                End If
            Next f

        Else
            eImportRecipeFile18 = False
        End If
    End Function

    Friend Function eTipeField(ByVal mFieldName As String) As Integer
        ' Funkce urcuje datovou strukturu pole pro aktualni verzi
        ' vstup: mFiledName - nazev pole u ktereho chceme najit
        ' vystup: typ pole; 0 - text, 1 - cislo, 2 - boolean, 3 - float

        Select Case LCase(mFieldName)
            Case "rorigin" : Return 1
            Case "rcategory_id" : Return 1
            Case "rsubcategory_id" : Return 1
            Case "rbodycount" : Return 1
            Case "rrating" : Return 1
            Case "rtime" : Return 1
            Case "rdifficulty" : Return 1
            Case "rcountry_id" : Return 1
            Case "ruseritem1_id" : Return 1
            Case "ruseritem2_id" : Return 1
            Case "ruseritem3_id" : Return 1
            Case "radminsendingdate" : Return 1
            Case "rlist" : Return 1
            Case "rquantity" : Return 1
            Case "rnoconversion" : Return 2
            Case "rverifing" : Return 2
            Case "rcheck" : Return 2
            Case "rsending" : Return 2
            Case "riserrorrecipe" : Return 2
            Case "rfavourite" : Return 2
            Case "risbio" : Return 2
            Case "ractualnet" : Return 2
            Case "risonlinerecipe" : Return 2
            Case "radminsend" : Return 2
            Case "radminsending" : Return 2
            Case "ristitle" : Return 2
            Case "rerrorsending" : Return 2
            ' rdate gets code 3, the float type, not its own date type.
            Case "rdate" : Return 3
            Case Else : Return 0
        End Select
    End Function

    Friend Function mCInt(ByVal mValue As String) As Integer
        ' Funkce vrati hodnotu v mValue ve formatu integer
        '
        ' VSTUP: mValue - hodnota ktera se ma prevest na integer
        '
        ' VRACI: integer hodnotu
        If IsNumeric(mValue) Then
            Return CInt(mValue)
        ElseIf mValue = "False" Then
            Return 0
        ElseIf mValue = "True" Then
            Return 1
        Else
            Return 0
        End If
    End Function

    Friend Function mCDbl(ByVal mValue As String) As Double
        ' Funkce vrati hodnotu v mValue ve formatu Double
        '
        ' VSTUP: mValue - hodnota ktera se ma prevest
        '
        ' VRACI: Double hodnotu
        If IsNumeric(mValue) Then
            Return CDbl(mValue)
        Else
            Return 0
        End If
    End Function

    Friend Function mCBool(ByVal mValue As String) As Boolean
        ' Funkce vrati hodnotu v mValue ve formatu boolean
        '
        ' VSTUP: mValue - hodnota ktera se ma prevest
        '
        ' VRACI: boolean hodnotu
        mCBool = False
        ' Only "1" or "true" in any case is True. "-1", "yes" and empty text are False.
        If mValue = "1" Or LCase(mValue) = "true" Then mCBool = True
    End Function

    Friend Function mBoolToInt(ByVal mValue As Boolean) As Integer
        ' Funkce prevede hodnotu na integer
        If mValue = True Then Return 1 Else Return 0
    End Function


    Friend Function mParseCSV(ByVal mCSVFile As String, ByVal mSeparator As String) As Recipe()
        ' Funkce nacte radku po radce CSV soubor a prizada zaznamy za sebou
        '
        ' VSTUP: mCSVFile - nazev CSV souboru
        '        mSeparator - oddelovac dat
        '
        ' VYSTUP: jednorozmerne pole RECIPE

        Dim mList(0) As Recipe
        Dim mNumbersFields As Integer
        Dim idx As Long
        Dim Vstup As String
        Dim Columns() As String
        Dim LastColumns() As String
        Dim c As Integer
        Dim f As Integer
        Dim LastCategoryID As Integer


        Vstup = My.Computer.FileSystem.ReadAllText(mCSVFile, EncodeWin)

        ' Rozdeli vstupni text do pole
        Columns = Split(Vstup, mSeparator)


        f = 0
        c = 0
        ' The separator holds its own quotes, and records end with quote, new line, quote, so
        ' within a file only fields inside a record are split here. Fifteen-field records give
        ' UBound = 14 × records, so two records give 28 and 28 / 14 = 2 exactly. When both checks
        ' divide exactly, the sixteen-field layout wins unless field 15 of the first record already
        ' holds a record break. When neither does, mNumbersFields stays 0
        ' and field 15 is taken whole.
        If UBound(Columns) / 14 = CInt(UBound(Columns) / 14) Then
            mNumbersFields = 15
        End If
        If UBound(Columns) / 15 = CInt(UBound(Columns) / 15) AndAlso Not (mNumbersFields = 15 AndAlso UBound(Columns) >= 14 AndAlso InStr(Columns(14), Chr(34) & vbNewLine & Chr(34)) > 0) Then
            mNumbersFields = 16
        End If

        For idx = 0 To UBound(Columns)
            c += 1
            Select Case c
                Case 1
                    ' ID zaznam = ID_name
                    LastColumns = Split(Columns(idx), ";")
                    mList(f).Id = LastColumns(0)
                    ' The quote opening the file is not consumed by any separator, so it is cut
                    ' from the first ID.
                    If Left(mList(f).Id, 1) = Chr(34) Then mList(f).Id = Right(mList(f).Id, Len(mList(f).Id) - 1)

                    ' Only the first field of the file can carry a category number after a
                    ' semicolon. That one value then feeds the category conversion for every
                    ' record.
                    If UBound(LastColumns) > 0 And idx = 0 Then
                        LastCategoryID = CInt(LastColumns(1))
                    End If
                Case 2
                    ' Category - zde je treba prevodnik na nazev...
                    mList(f).Category = mConversionCategory(LastCategoryID, Columns(idx))
                Case 3
                    ' Name
                    mList(f).Name = Columns(idx)
                Case 4
                    ' Ingredience
                    mList(f).Ingredients_ = eReformatIngredients(Columns(idx), mList(f).Ingredients_)
                Case 5
                    ' Procedure
                    mList(f).Procedure = Columns(idx)
                Case 6
                    ' BodyCount
                    mList(f).BodyCount = CInt(Columns(idx))
                Case 7
                    ' Time
                    mList(f).Time = CInt(Columns(idx))
                Case 8
                    ' Rating
                    mList(f).Rating = CInt(Columns(idx))
                Case 9
                    ' Difficulty
                    mList(f).Difficulty = CInt(Columns(idx))
                Case 10
                    ' Author
                    mList(f).Author = Columns(idx)
                Case 11
                    ' IsCheck
                    mList(f).IsCheck = CBool(Columns(idx))
                Case 12
                    ' Picture
                    mList(f).Picture = Columns(idx)
                Case 13
                    ' Status
                    mList(f).Status = CInt(Columns(idx))
                Case 14    ' 1.5
                    ' IsSending
                    mList(f).IsSending = CBool(Columns(idx))
                Case 15    ' 1.5 note, 1.6 note
                    If mNumbersFields = 15 Then
                        LastColumns = Split(Columns(idx), Chr(34) & vbNewLine & Chr(34))
                        ' With more than one record break in the field, the split is made at the
                        ' last one, so earlier breaks stay inside the first part.
                        If UBound(LastColumns) > 1 Then
                            ' Zpracovani posledniho splitu tak aby nedoslo k orezani
                            LastColumns = LastSplit(Columns(idx), Chr(34) & vbNewLine & Chr(34))
                        End If

                        ' Aplikace textu
                        mList(f).Note = LastColumns(0)
                        ' The last field also holds the first field of the next record. Writing
                        ' that remainder back and stepping idx back makes the next pass read it as
                        ' field 1 (c becomes 1), while f moves on to a new record slot.
                        If UBound(LastColumns) > 0 Then
                            Columns(idx) = LastColumns(1)
                            idx -= 1
                            c = 0
                            f += 1
                            ReDim Preserve mList(f)
                        End If
                    Else
                        mList(f).Note = Columns(idx)
                    End If
                Case 16    ' 1.7
                    LastColumns = Split(Columns(idx), Chr(34) & vbNewLine & Chr(34))
                    If UBound(LastColumns) > 1 Then
                        ' Zpracovani posledniho splitu tak aby nedoslo k orezani
                        LastColumns = LastSplit(Columns(idx), Chr(34) & vbNewLine & Chr(34))
                    End If

                    ' Aplikace textu
                    mList(f).IsNoConversion = CBool(LastColumns(0))
                    ' Same hand-over as in field 15 for the sixteen-field layout.
                    If UBound(LastColumns) > 0 Then
                        Columns(idx) = LastColumns(1)
                        idx -= 1
                        c = 0
                        f += 1
                        ReDim Preserve mList(f)
                    End If
            End Select
        Next idx

        Return mList
    End Function

    Friend Function LastSplit(ByVal mText As String, ByVal mSeparator As String) As String()
        ' Funkce nacte vstupni text a podle oddelovace jej rozdeli a to tak ze na vystupu bude pole se dvema
        ' radky
        ' Vstup: mText - vstupni text ktery se bude rozdelovat podle mSeparator do dvou radku
        '        mSeparator - oddelovac
        '
        ' Vystup: pole stingu o dvou radcich [0] - vsechnu text krome poslediho mSeparator
        '                                    [1] - text po poslednim mSeparatoru
        '
        ' Od 1.7 
        ' Funke nabyhá od 16-17 sloupce
        Dim mSplit() As String      ' Split vstupniho retezce
        Dim i As Integer            ' Citac
        Dim mReturn(1) As String    ' Navratove pole

        ' Vygeneruje split
        mSplit = Split(mText, mSeparator)

        mReturn(0) = ""
        mReturn(1) = ""
        ' Part 0 rejoins every piece but the last, joined by the separator, and part 1 is
        ' the text after the last separator. With one separator, the two pieces are returned as
        ' they are. With none, both parts hold the whole text.
        If UBound(mSplit) > 1 Then
            ' Zkonstruuje pole
            For i = 0 To UBound(mSplit) - 1
                mReturn(0) &= mSplit(i) & IIf(i < UBound(mSplit) - 1, mSeparator, "")
            Next i
        Else
            ' Pokud se nepodari vyparsovat vrati split o poctu sloupcu 1
            mReturn(0) = mSplit(0)
        End If

        mReturn(1) = mSplit(UBound(mSplit))


        Return mReturn
    End Function


End Module

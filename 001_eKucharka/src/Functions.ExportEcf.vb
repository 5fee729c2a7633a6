' Builds ECF recipe-exchange XML by string concatenation and packages it into files. eExportECF
' selects recipe IDs by SQL and calls eXMLRecipeGenerate for each one; that function loads the
' recipe with NacteniReceptu, returns its <Recipe> element and copies its pictures into subfolders
' of Temp\Tmp1. The result is either zipped into an .ecf file through recipes.ecd and eZipFile, or
' written as plain .xml for the web. The rTemp column marks recipes already placed in batch
' 'RP<n>', which lets the export loop produce successive batches. nkXMLRecipeGenerate is a flatter
' variant that returns picture names in mPictureList, and nkXMLCategoryGenerate writes
' categories.xml into the same Temp\Tmp1 folder.
Imports System.Data.OleDb
Imports System.IO
Imports System.Text
Imports System.Management
Imports System.Net.Mail
Imports ICSharpCode.SharpZipLib.Zip
Imports ICSharpCode.SharpZipLib.Core

Partial Module Functions

    ''' <summary>
    ''' Returns one &lt;Recipe&gt; element. With ExportedToWeb the &lt;Heading&gt; wrapper is left
    ''' out, newlines in Note and Procedure become &lt;br&gt;, ingredients are flattened into one
    ''' HTML text, and the main picture is sent to Sendrecipes and uploaded instead of being copied
    ''' to Temp\Tmp1.
    ''' </summary>
    Public Function eXMLRecipeGenerate(ByVal mrID As String, ByRef mPictureList() As String, Optional ByVal ExportedToWeb As Boolean = False) As String
        'XML pro formát ECF
        Dim mXML_Output As String = "", i As Integer
        'NACTENI RECEPTU
        Dim m_Recipe As Main.Recipe
        Dim mIngredients As String = ""
        ' The result starts empty and is set only at the end, so an exception partway through
        ' yields no partial XML.
        eXMLRecipeGenerate = "" : m_Recipe = NacteniReceptu(mrID)

        'vytvoreni retezce
        mXML_Output = "<Recipe>"

        If Not ExportedToWeb Then
            mXML_Output &= "<Heading>"
        End If
        ' Free-text values are wrapped in CDATA so characters such as < or & do not break the XML.
        ' IDs and numbers are inserted bare, and flags are turned into text and passed through
        ' mCInt.
        mXML_Output &= "<ID>" & m_Recipe.Id & "</ID><Owner_ID>" & m_Recipe.Owner & "</Owner_ID><Category_ID>" & m_Recipe.Category & "</Category_ID><SubCategory_ID>" & m_Recipe.SubCategory & "</SubCategory_ID><Name><![CDATA[" & m_Recipe.Name & "]]></Name><BodyCount>" & m_Recipe.BodyCount & "</BodyCount><Unit><![CDATA[" & m_Recipe.Unit & "]]></Unit><NoConversion>" & mCInt(CStr(m_Recipe.IsNoConversion)) & "</NoConversion><Time>" & m_Recipe.Time & "</Time><Difficulty>" & m_Recipe.Difficulty & "</Difficulty><Check>" & mCInt(CStr(m_Recipe.IsCheck)) & "</Check><Rating>" & m_Recipe.Rating & "</Rating><IsErrorRecipe>" & mCInt(CStr(m_Recipe.IsErrorRecipe)) & "</IsErrorRecipe><Picture><![CDATA[" & m_Recipe.Picture & "]]></Picture><Video><![CDATA[" & m_Recipe.Video & "]]></Video>"
        If ExportedToWeb Then
            mXML_Output = mXML_Output & "<Note><![CDATA[" & Functions.ReplacedString(m_Recipe.Note, vbNewLine, "<br>") & "]]></Note>"
        Else
            mXML_Output = mXML_Output & "<Note><![CDATA[" & m_Recipe.Note & "]]></Note>"
        End If
        mXML_Output &= "<IsBio>" & mCInt(CStr(m_Recipe.IsBIO)) & "</IsBio><Date>" & m_Recipe.Date_ & "</Date><Country_ID>" & m_Recipe.Country & "</Country_ID><IsOnlineRecipe>" & mCInt(CStr(m_Recipe.IsOnlineRecipe)) & "</IsOnlineRecipe><SearchText><![CDATA[" & m_Recipe.SearchText & "]]></SearchText><Author><![CDATA[" & m_Recipe.Author & "]]></Author><PictureAuthor><![CDATA[" & m_Recipe.PictureAuthor & "]]></PictureAuthor><Www><![CDATA[" & m_Recipe.WWW & "]]></Www><Pack>" & m_Recipe.Pack & "</Pack><Language><![CDATA[" & m_Recipe.Language & "]]></Language>"
        ' In admin mode the per-user state fields (sending, status, favourite, user items, error
        ' sending) are left out of the export.
        If Not (App.EKAdmin) Then mXML_Output &= "<Sending>" & mCInt(CStr(m_Recipe.IsSending)) & "</Sending><Status>" & m_Recipe.Status & "</Status><Verifing>" & mCInt(CStr(m_Recipe.IsVerifing)) & "</Verifing><Favourite>" & mCInt(CStr(m_Recipe.Favourite)) & "</Favourite><UserItem1_ID>" & m_Recipe.UserItem1 & "</UserItem1_ID><UserItem2_ID>" & m_Recipe.UserItem2 & "</UserItem2_ID><UserItem3_ID>" & m_Recipe.UserItem3 & "</UserItem3_ID><ErrorSending>" & mCInt(CStr(m_Recipe.IsErrorSending)) & "</ErrorSending>"
        If ExportedToWeb Then
            mXML_Output = mXML_Output & "<Procedure><![CDATA[" & Functions.ReplacedString(m_Recipe.Procedure, vbNewLine, "<br>") & "]]></Procedure>"
        Else
            mXML_Output = mXML_Output & "<Procedure><![CDATA[" & m_Recipe.Procedure & "]]></Procedure>"
        End If
        If Not ExportedToWeb Then
            mXML_Output = mXML_Output & "</Heading>"
        End If

        'prenos fotografii
        If Not (m_Recipe.Picture = "") Then
            ' The picture is copied only if the file exists. If it is missing, the <Picture> name
            ' above still stays in the XML.
            If IO.File.Exists(App.Path & "\" & App.PicturesPath & "\Main\" & m_Recipe.Picture) Then
                If Not (ExportedToWeb) Then
                    ' The copy has no overwrite flag, so it throws if the same file name is
                    ' already in Temp\Tmp1\Main, for example when two recipes share a picture. The
                    ' exception ends up in eExportECF's Catch.
                    IO.File.Copy(App.Path & "\" & App.PicturesPath & "\Main\" & m_Recipe.Picture, App.Path & "\Temp\Tmp1\Main\" & m_Recipe.Picture)
                Else
                    CreateAdresar(App.Path & "\Sendrecipes\" & m_Recipe.Category)
                    CreateAdresar(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\pictures")
                    CreateAdresar(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\preview")
                    ' A picture already present in Sendrecipes is neither resized nor uploaded
                    ' again. That folder therefore records what has been sent.
                    If Not IO.File.Exists(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\pictures\" & m_Recipe.Picture) Then
                        IO.File.Copy(App.Path & "\" & App.PicturesPath & "\Main\" & m_Recipe.Picture, App.Path & "\Sendrecipes\" & m_Recipe.Category & "\pictures\" & m_Recipe.Picture)
                        ' A preview is made with SaveImage using the argument 90, and both the
                        ' full picture and the preview are uploaded into matching
                        ' recipes/<category>/ folders.
                        SaveImage(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\pictures\" & m_Recipe.Picture, App.Path & "\Sendrecipes\" & m_Recipe.Category & "\preview\" & m_Recipe.Picture, 90)
                        UploadFTP(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\pictures\" & m_Recipe.Picture, "recipes/" & m_Recipe.Category & "/pictures/")
                        UploadFTP(App.Path & "\Sendrecipes\" & m_Recipe.Category & "\preview\" & m_Recipe.Picture, "recipes/" & m_Recipe.Category & "/preview/")
                    End If
                End If
            End If
        End If
        If Not (m_Recipe.PictureAuthor = "") Then
            If IO.File.Exists(App.Path & "\" & App.PicturesPath & "\Author\" & m_Recipe.PictureAuthor) Then
                ' Author pictures are copied with overwrite, so several recipes by one author do
                ' not fail on the repeated file.
                IO.File.Copy(App.Path & "\" & App.PicturesPath & "\Author\" & m_Recipe.PictureAuthor, App.Path & "\Temp\Tmp1\Author\" & m_Recipe.PictureAuthor, True)
            End If
        End If

        If ExportedToWeb Then
            'vytvoreni ingrediènì
            mIngredients = ""
            ' UBound requires Ingredients_ to be an allocated array.
            For i = 0 To UBound(m_Recipe.Ingredients_)
                If m_Recipe.Ingredients_(i).IsTitle Then
                    mIngredients &= "<b>" & m_Recipe.Ingredients_(i).Text & "</b><br>"
                Else
                    ' A quantity of "0" is blanked so the line reads naturally. Example: Quantity
                    ' "0", Unit "", Text "salt" gives "  salt", which Trim turns into "salt<br>".
                    If m_Recipe.Ingredients_(i).Quantity = "0" Then m_Recipe.Ingredients_(i).Quantity = ""
                    mIngredients &= Trim(m_Recipe.Ingredients_(i).Quantity & " " & m_Recipe.Ingredients_(i).Unit & " " & m_Recipe.Ingredients_(i).Text) & "<br>"
                End If
            Next
            'odebrani posledního <br>
            mIngredients = AuxiliaryFunction.RemoveLastSeparator(mIngredients, "<br>")
            mXML_Output = mXML_Output & "<Ingredients><![CDATA[" & mIngredients & "]]></Ingredients>"
        Else
            For i = 0 To UBound(m_Recipe.Ingredients_)
                ' Outside web mode each ingredient is its own <Ingredients> element. List holds
                ' the 1-based position (i + 1), and Recipe_ID takes the mrID argument, not a value
                ' loaded from the recipe.
                mXML_Output = mXML_Output & "<Ingredients><ID>" & m_Recipe.Ingredients_(i).id & "</ID><Recipe_ID>" & mrID & "</Recipe_ID><List>" & i + 1 & "</List><Unit><![CDATA[" & m_Recipe.Ingredients_(i).Unit & "]]></Unit><Quantity>" & m_Recipe.Ingredients_(i).Quantity & "</Quantity><Caption><![CDATA[" & m_Recipe.Ingredients_(i).Text & "]]></Caption><IsTitle>" & mCInt(CStr(m_Recipe.Ingredients_(i).IsTitle)) & "</IsTitle><Picture><![CDATA[" & m_Recipe.Ingredients_(i).Picture & "]]></Picture></Ingredients>"
                'prenos fotografii ingredience
                If Not (m_Recipe.Ingredients_(i).Picture = "") Then
                    If IO.File.Exists(App.Path & "\" & App.PicturesPath & "\Ingredient\" & m_Recipe.Ingredients_(i).Picture) Then
                        ' Ingredient pictures overwrite, so a picture shared between ingredients
                        ' is copied without error.
                        IO.File.Copy(App.Path & "\" & App.PicturesPath & "\Ingredient\" & m_Recipe.Ingredients_(i).Picture, App.Path & "\Temp\Tmp1\Ingredient\" & m_Recipe.Ingredients_(i).Picture, True)
                    End If
                End If
            Next
        End If
        mXML_Output = mXML_Output & "</Recipe>"
        eXMLRecipeGenerate = mXML_Output
    End Function

    ''' <summary>
    ''' Flat recipe XML that always uses the web-style ingredient text and a &lt;Procedures&gt;
    ''' element without newline conversion. It resets mPictureList and fills it with the recipe's
    ''' picture file names.
    ''' </summary>
    Public Function nkXMLRecipeGenerate(ByVal mrID As String, ByRef mPictureList() As String) As String
        'XML pro formát ECF
        Dim mXML_Output As String = "", mCookRecipes As String = "", i, mIndex As Integer
        'NACTENI RECEPTU
        Dim m_Recipe As Main.Recipe
        Dim mIngredients As String = ""
        ' mPictureList starts as one empty slot, and mIndex counts the filled entries.
        mPictureList = New String(0) {} : mIndex = 0 : nkXMLRecipeGenerate = "" : m_Recipe = NacteniReceptu(mrID)

        'vytvoreni retezce
        mXML_Output = "<Recipe><ID>" & m_Recipe.Id & "</ID>" &
                      "<Status>" & m_Recipe.Status & "</Status>" &
                      "<Owner_ID>" & m_Recipe.Owner & "</Owner_ID>" &
                      "<Category_ID>" & m_Recipe.Category & "</Category_ID>" &
                      "<SubCategory_ID>" & m_Recipe.SubCategory & "</SubCategory_ID>" &
                      "<Name><![CDATA[" & m_Recipe.Name & "]]></Name>" &
                      "<BodyCount>" & m_Recipe.BodyCount & "</BodyCount>" &
                      "<Unit><![CDATA[" & m_Recipe.Unit & "]]></Unit>" &
                      "<NoConversion>" & CType(m_Recipe.IsNoConversion, Integer) & "</NoConversion>" &
                      "<Rating>" & m_Recipe.Rating & "</Rating>" &
                      "<Time>" & m_Recipe.Time & "</Time>" &
                      "<Difficulty>" & m_Recipe.Difficulty & "</Difficulty>" &
                      "<Verifing>" & CType(m_Recipe.IsVerifing, Integer) & "</Verifing>" &
                      "<Check>" & CType(m_Recipe.IsCheck, Integer) & "</Check>" &
                      "<Sending>" & CType(m_Recipe.IsSending, Integer) & "</Sending>" &
                      "<IsErrorRecipe>" & CType(m_Recipe.IsErrorRecipe, Integer) & "</IsErrorRecipe>" &
                      "<Picture><![CDATA[" & m_Recipe.Picture & "]]></Picture>" &
                      "<Note><![CDATA[" & m_Recipe.Note & "]]></Note>" &
                      "<Favourite>" & m_Recipe.Favourite & "</Favourite>" &
                      "<IsBio>" & m_Recipe.IsBIO & "</IsBio>" &
                      "<Date>" & m_Recipe.Date_ & "</Date>" &
                      "<Country_ID>" & m_Recipe.Country & "</Country_ID>" &
                      "<IsOnlineRecipe>" & CType(m_Recipe.IsOnlineRecipe, Integer) & "</IsOnlineRecipe>" &
                      "<SearchText><![CDATA[" & m_Recipe.SearchText & "]]></SearchText>" &
                      "<Author><![CDATA[" & m_Recipe.Author & "]]></Author>" &
                      "<PictureAuthor><![CDATA[" & m_Recipe.PictureAuthor & "]]></PictureAuthor>" &
                      "<Www><![CDATA[" & m_Recipe.WWW & "]]></Www>" &
                      "<Pack>" & m_Recipe.Pack & "</Pack>" &
                      "<Language>" & m_Recipe.Language & "</Language>" &
                      "<UserItem1_ID>" & m_Recipe.UserItem1 & "</UserItem1_ID>" &
                      "<UserItem2_ID>" & m_Recipe.UserItem2 & "</UserItem2_ID>" &
                      "<UserItem3_ID>" & m_Recipe.UserItem3 & "</UserItem3_ID>"

        ' In a single-line If, every colon-separated statement is conditional. Example: Picture
        ' "a.jpg" and PictureAuthor "b.jpg" give {"a.jpg","b.jpg"}. With only an author picture it
        ' goes into slot 0. With neither, one empty element remains.
        If Not (m_Recipe.Picture = "") Then mPictureList(0) = m_Recipe.Picture : mIndex += 1
        If Not (m_Recipe.PictureAuthor = "") Then ReDim Preserve mPictureList(mIndex) : mPictureList(mIndex) = m_Recipe.PictureAuthor : mIndex += 1

        mIngredients = ""
        For i = 0 To UBound(m_Recipe.Ingredients_)
            If m_Recipe.Ingredients_(i).IsTitle Then
                mIngredients &= "<b>" & m_Recipe.Ingredients_(i).Text & "</b><br>"
            Else
                ' Same zero-quantity blanking and trimming as in eXMLRecipeGenerate's web branch.
                If m_Recipe.Ingredients_(i).Quantity = "0" Then m_Recipe.Ingredients_(i).Quantity = ""
                mIngredients &= Trim(m_Recipe.Ingredients_(i).Quantity & " " & m_Recipe.Ingredients_(i).Unit & " " & m_Recipe.Ingredients_(i).Text) & "<br>"
            End If
        Next
        'odebrani posledního <br>
        mIngredients = AuxiliaryFunction.RemoveLastSeparator(mIngredients, "<br>")
        mXML_Output = mXML_Output & "<Ingredients><![CDATA[" & mIngredients & "]]></Ingredients>"
        mXML_Output = mXML_Output & "<Procedures><![CDATA[" & m_Recipe.Procedure & "]]></Procedures>"
        mXML_Output = mXML_Output & "</Recipe>"
        nkXMLRecipeGenerate = mXML_Output
    End Function

    ''' <summary>
    ''' Writes every category row to Temp\Tmp1\categories.xml. It returns True unless an exception
    ''' propagates.
    ''' </summary>
    Public Function nkXMLCategoryGenerate() As Boolean
        Dim mXML_Output As String = "", i As Integer, mCategory As String(,)
        nkXMLCategoryGenerate = True
        'zacatek xml
        mXML_Output = "<?xml version=""1.0"" encoding = ""windows-1250""?><ECF>" & _
                          "<Caption>" & _
                          "<VersionApp>" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "</VersionApp>" & _
                          "<VersionData>" & App.DataVersion & "</VersionData>" & _
                          "<UserName>" & App.NazevUzivatele & "</UserName>" & _
                          "<IsLocked>0</IsLocked>" & _
                          "<Password><![CDATA[]]></Password>" & _
                          "<Date>" & Format(Now, "dd.MM.yyyy") & "</Date>" & _
                          "</Caption>" & _
                          "<Categories>"
        'vyhledání kategorií, receptù, ingrediencí a postupù
        mCategory = Firebird.SelectSQLArrayExpanded("SELECT rID, rCategory, rPositions, rParent_ID FROM Category;")
        ' The array is indexed (column, row), so the second dimension runs over rows. Column 1 is
        ' passed through Lng before output.
        For i = 0 To UBound(mCategory, 2)
            mXML_Output = mXML_Output & "<Category>"
            mXML_Output = mXML_Output & "<rID><![CDATA[" & mCategory(0, i) & "]]></rID>"
            mXML_Output = mXML_Output & "<rCategory><![CDATA[" & Lng(mCategory(1, i)) & "]]></rCategory>"
            mXML_Output = mXML_Output & "<rPositions>" & mCategory(2, i) & "</rPositions>"
            mXML_Output = mXML_Output & "<rParent_ID><![CDATA[" & mCategory(3, i) & "]]></rParent_ID>"
            mXML_Output = mXML_Output & "</Category>"
        Next
        mXML_Output = mXML_Output & "</Categories>"
        mXML_Output = mXML_Output & "</ECF>"
        ' The header declares windows-1250, so EncodeWin must produce that encoding for the file
        ' to parse.
        My.Computer.FileSystem.WriteAllText(App.Path & "\Temp\Tmp1\categories.xml", mXML_Output, False, EncodeWin)
    End Function

    ''' <summary>
    ''' Exportuje recepty do ECD nebo ECF
    ''' </summary>
    ''' <param name="mPath">Adres pro export</param>
    ''' <param name="mFileName">Nazev souboru</param>
    ''' <param name="mNamePackage">Nazev exportniho balicku</param>
    ''' <param name="mDescriptionPackage">Popis exportniho balicku</param>
    Public Function eExportECF(ByVal mPath As String, Optional ByVal mFileName As String = "", Optional ByVal mNamePackage As String = "", Optional ByVal mDescriptionPackage As String = "", Optional ByVal mShowProcesDialog As Boolean = False, Optional ByVal mSQLSelect As String = "SELECT rID FROM Recipe WHERE rSending = 0;", Optional ByVal ExportErrorRecipes As Boolean = False, Optional ByVal ExportedToWeb As Boolean = False, Optional ByVal mNoPasswordDiacritic As Boolean = True) As String
        ' Returns "True" when a file was written, "False" when nothing was, or the exception
        ' message. Each pass of the loop exports one batch, named by mExportCount.
        Dim mXML_Output, mXML_Recipes As String, mPictureList As String()
        Dim mCount As Integer, mExportCount As Integer = 0
        Dim mX As Long

        Try
            ' The trailing ";" is removed so that " AND rTemp is NULL" can be appended and the
            ' count query can be built.
            mSQLSelect = AuxiliaryFunction.RemoveLastSeparator(mSQLSelect, ";")
            If mShowProcesDialog Then
                'zobrazeni stavu exportu                                
                FInfo.FProgress.Value = 0 : FInfo.Show()
                ' Right(..., Len - 10) drops the first 10 characters, which is exactly "SELECT
                ' rID". The default becomes "SELECT count(rID) FROM Recipe WHERE rSending = 0", so
                ' any mSQLSelect passed in must start with that 10-character prefix.
                FInfo.FProgress.Maximum = Firebird.SelectSQL("SELECT count(rID)" & Microsoft.VisualBasic.Right(mSQLSelect, Len(mSQLSelect) - 10))
                FInfo.FInfoText.Text = Lng("IMR00011") & "..." : FInfo.Refresh()
            End If

            ' Stays "False" unless some batch is actually written.
            eExportECF = CStr(False)

            'vymazani docasneho adresare
            Main.ClearDirectory(App.Path & "\Temp\Tmp1")

            'vytvoreni adresare pro obrazky
            CreateAdresar(App.Path & "\Temp\Tmp1\Main")
            CreateAdresar(App.Path & "\Temp\Tmp1\Ingredient")
            CreateAdresar(App.Path & "\Temp\Tmp1\Author") 'obrazky autoru

            'overeni, zda existuje nazev souboru
            If Trim(mFileName) = "" Then
                ' The default name is Ekucharka_ID followed by a timestamp.
                mFileName = App.Ekucharka_ID & Format(Now, "ddMMyyyyHHmmss")
            End If

            ' Keeps the base name, because mFileName is rebuilt on each pass.
            Dim mTempFileName As String = mFileName

            If Trim(mNamePackage) = "" Then
                mNamePackage = mFileName
            End If

            'export receptu
            Dim mLimitExport As Boolean
            Do
                ' mCount decides whether another pass follows, so it is reset for every batch.
                mLimitExport = False : mCount = 0 'nastaveni pocitadle vyexportovaných receptù
                If Not (App.EKAdmin) Then
                    ' Outside admin mode each batch gets its own file name from mExportCount.
                    mFileName = mTempFileName & DoplnZnak(mExportCount, "0", 2)
                Else
                    mFileName = mTempFileName
                End If
                '----------------------------------------------
                'NACTENI RECEPTU URCENE KE ZPRACOVANI --------
                Dim mRecipe As String() = Firebird.SelectSQLArray(mSQLSelect & " AND rTemp is NULL")
                'vytvoreni xml stavovych informaci
                mXML_Output = "<?xml version=""1.0"" encoding = ""windows-1250""?><ECF>" & _
                              "<Caption>" & _
                              "<VersionApp>" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "</VersionApp>" & _
                              "<VersionData>" & App.DataVersion & "</VersionData>" & _
                              "<UserName>" & App.NazevUzivatele & "</UserName>" & _
                              "<IsLocked>0</IsLocked>" & _
                              "<Password><![CDATA[]]></Password>" & _
                              "<Date>" & Format(Now, "dd.MM.yyyy") & "</Date>" & _
                              "<RecipesPack><![CDATA[" & mNamePackage & "]]></RecipesPack>" & _
                              "<Description><![CDATA[" & mDescriptionPackage & "]]></Description>" & _
                              "</Caption><CookRecipes>"

                'vyhledani receptu:  rID, rName, rPicture, rPictureAuthor, rVideo, rBodyCount, rUnit, rTime, rDifficulty, rPackage_Name, rPackage_Description, rLanguageFile

                ReDim mPictureList(0)
                ' The selection excludes rows with rTemp set, so recipes marked in earlier passes
                ' are skipped and each pass takes the next ones.
                For mX = 0 To UBound(mRecipe) 'nacteni receptu
                    If Not (mRecipe(mX) = "") Then
                        mCount += 1
                        mXML_Recipes = eXMLRecipeGenerate(mRecipe(mX), mPictureList, ExportedToWeb)
                        If Not (mXML_Recipes = "") Then
                            mXML_Output = mXML_Output & mXML_Recipes
                        End If
                        If mShowProcesDialog Then InfoRepainted(mCount)
                        If Not (App.EKAdmin) Then
                            ' The recipe is marked with this batch's tag, with quotes doubled in
                            ' the ID. After the 200th recipe mLimitExport is set and the rest wait
                            ' for the next pass.
                            ExecuteSQL("UPDATE Recipe SET rTemp = 'RP" & mExportCount & "' WHERE rID = '" & Replace(mRecipe(mX), "'", "''") & "'", "")
                            'omezeni pocet receptù ve správì EK
                            If mCount > 200 - 1 Then mLimitExport = True : Exit For
                        End If
                    End If
                Next
                'END -------------------------------------------
                mXML_Output = mXML_Output & "</CookRecipes>"

                '----------------------------------------------
                'NACTENI CHYBOVYCH RECEPTU -------------
                If ExportErrorRecipes And Not (mLimitExport) Then
                    ' -- pøesunout chybové recepty do ecd nebo ecf
                    mRecipe = Firebird.SelectSQLArray("SELECT rID FROM Recipe WHERE rErrorSending = 1 AND (rTemp is NULL OR rTemp = 'RP" & mExportCount & "')")
                    ' Runs only when the batch was not cut off by the limit. It picks
                    ' error-flagged recipes that are unmarked or already in this batch, writes
                    ' their ID and rIsErrorRecipe, counts them in mCount and marks them.
                    mXML_Output = mXML_Output & "<CookErorRecipes>"
                    For mX = 0 To UBound(mRecipe) 'nacteni receptu
                        If Not (mRecipe(mX) = "") Then mCount += 1
                        If Not (mRecipe(mX) = "") Then
                            mXML_Output = mXML_Output & "<ID>" & mRecipe(mX) & "</ID><rIsErrorRecipe>" & Firebird.SelectSQL("SELECT rIsErrorRecipe FROM Recipe WHERE rID='" & Replace(mRecipe(mX), "'", "''") & "'") & "</rIsErrorRecipe>"
                            ExecuteSQL("UPDATE Recipe SET rTemp = 'RP" & mExportCount & "' WHERE rID = '" & Replace(mRecipe(mX), "'", "''") & "'", "")
                        End If
                    Next
                    mXML_Output = mXML_Output & "</CookErorRecipes>"
                End If
                'END -------------------------------------------

                mXML_Output = mXML_Output & "</ECF>"

                ' A nonzero Integer counts as True. With zero recipes nothing is written and the
                ' loop ends.
                If mCount Then
                    If ExportedToWeb Then
                        ' Web export writes plain XML straight into mPath. In admin mode rTemp is
                        ' never set, so mCount is zeroed here to stop the same recipes being
                        ' selected again.
                        My.Computer.FileSystem.WriteAllText(mPath & "\" & mFileName & ".xml", mXML_Output, False, EncodeWin)
                        eExportECF = CStr(True)
                        'vymazani znacek o preneseni receptu
                        If App.EKAdmin Then mCount = 0
                    Else
                        'zapis do souboru, komprimace a nasledne pripojeni hlavicky
                        My.Computer.FileSystem.WriteAllText(App.Path & "\Temp\Tmp1\recipes.ecd", mXML_Output, False, EncodeWin)
                        'zazipovani recepturniku
                        Dim mStringZip As String = Functions.eZipFile(App.Path & "\Temp\Tmp1\", mFileName & ".ecd", mNoPasswordDiacritic)
                        ' eZipFile returns the archive path, or "" on failure. After a failure the
                        ' result stays as it was, but mCount is nonzero, so the loop goes on to
                        ' another pass.
                        If Not mStringZip = "" Then
                            eExportECF = CStr(True)
                            ' The copy has no overwrite flag, so an existing .ecf of that name in
                            ' mPath throws and the function returns the error message.
                            IO.File.Copy(mStringZip, mPath & "\" & mFileName & ".ecf")
                            IO.File.Delete(mStringZip)
                            'vymazani znacek o preneseni receptu
                            If App.EKAdmin Then mCount = 0
                        End If
                    End If
                End If
                ' At most seven passes run (mExportCount 0 to 6). Example: 450 unmarked recipes
                ' outside admin mode give batches of 200, 200 and 50, and a fourth pass with zero
                ' recipes ends the loop.
                mExportCount += 1
                If mExportCount > 6 Then GoTo KONECEXPORT
            Loop While Not mCount = 0
        Catch ex As Exception
            ' Err.Description holds the exception's message, so callers must tell it apart from
            ' "True" and "False".
            eExportECF = Err.Description
        End Try

' This label is reached after a normal loop exit, after the pass limit, and after the Catch, so
' the progress dialog is hidden in every case.
KONECEXPORT:
        If mShowProcesDialog Then FInfo.Hide()

    End Function

End Module

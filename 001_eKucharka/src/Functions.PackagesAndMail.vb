Partial Module Functions


    ''' <summary>
    ''' Export receptu do ECF formátu
    ''' </summary>
    ''' <param name="mPath">Cesta kam se mají vyexportovat recepty</param>
    ''' <param name="mFileName">Jméno souboru</param>
    ''' <param name="mNamePackage">Název balíčku</param>
    ''' <param name="mDescriptionPackage">Popis</param>
    ''' <param name="mShowProcesDialog">Zobrazovat okno s progress barem</param>
    ''' <param name="mSQLSelect">SQL select</param>
    ''' <param name="mMaxCountRecipesInXml">Maximální počet receptů v jednom XML souboru</param>
    Public Function nkExportECF(ByVal mPath As String, Optional ByVal mFileName As String = "", Optional ByVal mNamePackage As String = "", Optional ByVal mDescriptionPackage As String = "", Optional ByVal mShowProcesDialog As Boolean = False, Optional ByVal mSQLSelect As String = "SELECT rID FROM Recipe WHERE rSending = 0;", Optional ByVal mMaxCountRecipesInXml As Integer = 10000) As Boolean
        ' Builds one or more ECF export files: each id from mSQLSelect becomes XML text through
        ' nkXMLRecipeGenerate and is appended to the current chunk. Picture paths listed in
        ' mPicturesFile are copied to Temp\Tmp1, and a chunk is written to disk every
        ' mMaxCountRecipesInXml recipes.
        Dim i As Integer

        'Progress bar
        Dim mCount As Integer = 0
        If mShowProcesDialog = True Then
            My.Forms.FInfo.FProgress.Value = 0
            My.Forms.FInfo.Show()
            ' The count query keeps mSQLSelect minus its first 10 characters, which are "SELECT
            ' rID" in the default, so "SELECT rID FROM Recipe WHERE rSending = 0;" becomes "SELECT
            ' count(rID) FROM Recipe WHERE rSending = 0;". A custom select must also start with a
            ' 10-character "SELECT rID" prefix, or the count query is malformed.
            My.Forms.FInfo.FProgress.Maximum = Firebird.SelectSQL("SELECT count(rID)" & Microsoft.VisualBasic.Right(mSQLSelect, Len(mSQLSelect) - 10))
            My.Forms.FInfo.FInfoText.Text = Lng("IMR00011") & "..."
            My.Forms.FInfo.Refresh()
        End If

        Dim mTmpText As String
        nkExportECF = False
        Dim mPicturesFile() As String
        Dim mStartLogText As String

        ' Temp\Tmp1 is emptied first, so afterwards it holds only pictures copied during this
        ' export; eImportPackage clears and reuses the same folder when unzipping.
        ClearDirectory(Main.App.Path & "\Temp\Tmp1")

        If (Trim(mFileName) = "") Then
            ' Without a name, the file name is the application id followed by the current time as
            ' ddMMyyyyHHmmss; the chunk number is appended later, giving names like that text plus
            ' "0.xml".
            mFileName = Main.App.Ekucharka_ID & Format(Now, "ddMMyyyyHHmmss")
        End If

        If (Trim(mNamePackage) = "") Then
            mNamePackage = mFileName
        End If

        Dim mRecipies() As String
        mRecipies = Firebird.SelectSQLArray(mSQLSelect)


        Dim i2 As Long 'Pocitadlo Recxeptu

        ' The same header opens every chunk file, so each written file is a complete ECF document.
        ' Package name and description go inside CDATA, so markup characters in them need no
        ' escaping.
        mStartLogText = "<?xml version=""1.0"" encoding = ""windows-1250""?><ECF><Caption><VersionApp>" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "</VersionApp><VersionData>" & Main.App.DataVersion & "</VersionData><UserName>" & Main.App.NazevUzivatele & "</UserName><IsLocked>0</IsLocked><Password><![CDATA[]]>0</Password><Date>" & Format(Now(), "dd.MM.yyyy") & "</Date><RecipesPack><![CDATA[" & mNamePackage & "]]></RecipesPack><Description><![CDATA[" & mDescriptionPackage & "]]></Description></Caption><CookRecipes>"


        ' The array starts with one empty slot; after each nkXMLRecipeGenerate call, every
        ' non-blank entry is treated as a picture path to copy.
        ReDim mPicturesFile(0)

        Dim pocitadlo As Integer
        ' Number of recipes appended to the current chunk; it is reset to 0 whenever a chunk file
        ' is written.
        pocitadlo = 0 'Pocitadlo

        Dim pocitadlo2 As Integer
        ' Index of the current chunk, appended to mFileName so successive files are named
        ' ...0.xml, ...1.xml and so on.
        pocitadlo2 = 0 '

        Dim mLogTextTMP As String
        mLogTextTMP = mStartLogText

        'Načítání receptů
        For i2 = 0 To UBound(mRecipies)
            ' Counts every id processed, including ids that yield empty XML; it drives the
            ' progress bar and decides whether the final file is written.
            mCount = mCount + 1

            pocitadlo = pocitadlo + 1

            ' An empty result adds nothing to the XML and copies no pictures, but it still counts
            ' toward the chunk limit.
            mTmpText = nkXMLRecipeGenerate(mRecipies(i2), mPicturesFile)
            If (mTmpText <> "") Then
                mLogTextTMP = mLogTextTMP & mTmpText
                For i = 0 To UBound(mPicturesFile)
                    If (Trim(mPicturesFile(i)) <> "") Then
                        If (System.IO.File.Exists(mPicturesFile(i))) Then
                            ' Overwrite is enabled, so a picture already copied for an earlier
                            ' recipe is replaced instead of raising an error.
                            System.IO.File.Copy(mPicturesFile(i), Main.App.Path & "\Temp\Tmp1\" & mFileSuck(mPicturesFile(i)), True)
                        End If
                    End If
                Next i
            End If

            If mShowProcesDialog = True Then
                InfoRepainted(mCount)
            End If

            'Pokud je pocitadlo vetsi jak max pocet receptu v XML, tak se data zapisou do jineho XML souboru
            If (pocitadlo >= mMaxCountRecipesInXml) Then
                ' With the default limit of 10000 and 25000 ids, files 0 and 1 are written here
                ' with 10000 recipes each; the remaining 5000 go into file 2 after the loop.
                mLogTextTMP = mLogTextTMP & "</CookRecipes></ECF>"
                ' Passing False for append means an existing file with the same name is
                ' overwritten.
                My.Computer.FileSystem.WriteAllText(mPath & "\" & mFileName & pocitadlo2 & ".xml", mLogTextTMP, False, Main.EncodeWin)
                mLogTextTMP = mStartLogText
                pocitadlo = 0
                pocitadlo2 = pocitadlo2 + 1
            End If

        Next

        'Konec telo XML
        mLogTextTMP = mLogTextTMP & "</CookRecipes></ECF>"

        ' The final chunk is written only when the loop ran at least once.
        If (mCount <> 0) Then
            My.Computer.FileSystem.WriteAllText(mPath & "\" & mFileName & pocitadlo2 & ".xml", mLogTextTMP, False, Main.EncodeWin)
        End If

        If mShowProcesDialog = True Then
            My.Forms.FInfo.Hide()
        End If


        ' The False set at the start is replaced only here, so True means every step ran without
        ' throwing. Any exception propagates to the caller instead.
        nkExportECF = True
    End Function

    'Odeslání mailu
    Public Function mSendMail(ByVal mFile As String, ByVal mSubject As String, ByVal mAddress As String, ByVal mBodyText As String) As Boolean
        ' The result stays False unless Send completes; the outer Catch swallows any exception and
        ' leaves it False.
        mSendMail = False

        Try
            ' The default mail client is used when it is configured as the preferred method, or
            ' when either the sender address or the SMTP server is blank. The result then comes
            ' from SendDefaultEmailClient.
            If Main.App.SendEmailDefaultClient = True Or (Main.App.EmailAdresa = "" Or Main.App.SMTPServer = "") Then
                mSendMail = SendDefaultEmailClient(mAddress, mSubject, mBodyText, mFile)
                Exit Function
            End If

            ' The recipient's display name is the address itself; the sender's display name is the
            ' user name from settings.
            Dim m_Message As New System.Net.Mail.MailMessage(New System.Net.Mail.MailAddress(Main.App.EmailAdresa, Main.App.NazevUzivatele), New System.Net.Mail.MailAddress(mAddress, mAddress))
            With m_Message
                .Subject = mSubject
                .Body = mBodyText
                ' The body is sent as HTML, so mBodyText is read as markup by the receiving
                ' client.
                .IsBodyHtml = True
            End With

            Dim m_SmtpClient As System.Net.Mail.SmtpClient
            Dim m_Attachment As System.Net.Mail.Attachment

            If mFile <> "" Then
                m_Attachment = New System.Net.Mail.Attachment(mFile)

                ' The media type is set to zip whatever the file's extension is.
                m_Attachment.ContentType.MediaType = "application/zip"
                m_Message.Attachments.Add(m_Attachment)
            End If

            m_SmtpClient = New System.Net.Mail.SmtpClient(Main.App.SMTPServer, Main.App.SMTPPort)

            If Main.App.SMTPAuthorization = True Then
                ' Credentials are attached only when SMTP authorization is switched on; otherwise
                ' the send is anonymous.
                m_SmtpClient.Credentials = New System.Net.NetworkCredential(Main.App.SMTPUserName, Main.App.SMTPPasword)
            End If

            m_SmtpClient.DeliveryMethod = System.Net.Mail.SmtpDeliveryMethod.Network
            ' Credentials are sent only over an encrypted connection (STARTTLS).
            m_SmtpClient.EnableSsl = Main.App.SMTPAuthorization

            ' The Finally disposes the message, including its attachment, and the client whether
            ' or not Send throws. A send error still reaches the outer Catch.
            Try
                m_SmtpClient.Send(m_Message)
            Finally
                m_Message.Dispose()
                m_SmtpClient.Dispose()
            End Try

            ' Reached only after Send returns normally.
            mSendMail = True
        Catch ex As Exception
        End Try

    End Function



    ''' <summary>
    ''' Import balíčků receptů
    ''' </summary>
    Public Function eImportPackage(ByRef mChangeRecipes As Integer, ByRef mOkRecipes As Integer, ByRef mNoChangeRecipes As Integer, ByRef mErrorRecipes As Integer, ByRef mErrorPasswordRecipes As Integer, ByRef mErrorNoAccessPackRecipes As Integer, ByRef mErrorPackRecipe As Integer, ByRef mDuplicityRecipes As Integer, ByRef mDuplicityPack As Integer) As Boolean
        ' Imports each .ecf package in New_recipes whose file name is not yet recorded in
        ' DownloadedPacks. Each package is unzipped into Temp\Tmp1 and its recipes.ecd is passed
        ' to eImportRecipeFile, whose per-file counters are summed into the ByRef totals. On
        ' success the pictures are copied, the pack name is recorded, and the package files are
        ' deleted.
        Dim i As Integer
        Dim mFileIndex As Integer
        Dim mOpenFile() As String
        Dim mOkRecipesTmp As Integer
        Dim mChangeRecipesTmp As Integer
        Dim mNoChangeRecipesTmp As Integer
        Dim mErrorRecipesTMP As Integer
        Dim mErrorPasswordRecipesTMP As Integer
        Dim mErrorNotAccessPackRecipes As Integer
        Dim mDuplicityRecipesTMP As Integer
        Dim mCounter As Integer = 1
        Dim mFileList As String
        Dim mFileUnZip As String
        Dim mErrorPackBefore As Integer

        Dim mRecipeCook() As String

        ' All ByRef totals are zeroed, so they report only this run.
        mErrorRecipes = 0
        mOkRecipes = 0
        mChangeRecipes = 0
        mNoChangeRecipes = 0
        mErrorPasswordRecipes = 0
        mErrorNoAccessPackRecipes = 0
        mDuplicityRecipes = 0
        mDuplicityPack = 0
        mErrorPackRecipe = 0

        ' True is returned only when the folder exists and holds at least one .ecf file; otherwise
        ' the function ends with its default False.
        If System.IO.Directory.Exists(Main.App.Path & "\New_recipes") Then
            If Dir$(Main.App.Path & "\New_recipes\*.ecf") <> "" Then
                mBackbroundLabelText = Lng("IMR00139") & "..."
                ' GetFiles returns every file in the folder, so the extension is checked again
                ' below without regard to case.
                mRecipeCook = System.IO.Directory.GetFiles(Main.App.Path & "\New_recipes")
                LogText = ""
                For i = 0 To UBound(mRecipeCook)
                    ' A snapshot of the pack error count, compared later to tell whether this
                    ' package added an error.
                    mErrorPackBefore = mErrorPackRecipe
                    If LCase(Microsoft.VisualBasic.Right(mRecipeCook(i), 4)) = ".ecf" Then
                        ' Quotes in the file name are doubled for the SQL literal, e.g. Tom's.ecf
                        ' becomes 'Tom''s.ecf'. A non-empty result means a pack with this name was
                        ' imported before.
                        mFileList = Firebird.SelectSQL("SELECT rName FROM DownloadedPacks WHERE rName = '" & Replace(mFileSuck(mRecipeCook(i)), "'", "''") & "'")
                        If mFileList = "" Then
                            ClearDirectory(Main.App.Path & "\Temp\Tmp1")
                            mBackbroundLabel2Text = Lng("IMR00009")
                            ' The returned folder text is joined directly to "recipes.ecd", so it
                            ' must end with a path separator. An empty result is logged as a pack
                            ' error below.
                            mFileUnZip = eUnZipFile(mRecipeCook(i), "\Temp\Tmp1", True)
                            If (mFileUnZip <> "") Then
                                mFileUnZip = mFileUnZip & "recipes.ecd"
                                ' When the unzipped package has no recipes.ecd, nothing is counted
                                ' or logged, and the .ecf file stays in New_recipes.
                                If (System.IO.File.Exists(mFileUnZip)) Then
                                    ' The counter covers every file in the folder, not only .ecf
                                    ' files: i = 2 with 5 files shows "(3 z 5)".
                                    mBackbroundLabel2Text = Lng("IMR00153") & " " & RemoveLastSeparator(LCase(mFileSuck(mRecipeCook(i))), ".ecf") & " " & "(" & i + 1 & " z " & UBound(mRecipeCook) + 1 & ")"
                                    ' When eImportRecipeFile returns False, none of its counters
                                    ' are added and the package counts as one pack error.
                                    If eImportRecipeFile(mFileUnZip, mChangeRecipesTmp, mOkRecipesTmp, mNoChangeRecipesTmp, mErrorRecipesTMP, mErrorPasswordRecipesTMP, mErrorNotAccessPackRecipes, mDuplicityRecipesTMP, mFileSuck(mRecipeCook(i))) Then
                                        mOkRecipes = mOkRecipes + mOkRecipesTmp
                                        mErrorRecipes = mErrorRecipes + mErrorRecipesTMP
                                        mErrorPasswordRecipes = mErrorPasswordRecipes + mErrorPasswordRecipesTMP
                                        mNoChangeRecipes = mNoChangeRecipes + mNoChangeRecipesTmp
                                        mChangeRecipes = mChangeRecipes + mChangeRecipesTmp
                                        mErrorNoAccessPackRecipes = mErrorNoAccessPackRecipes + mErrorNotAccessPackRecipes
                                        mDuplicityRecipes = mDuplicityRecipes + mDuplicityRecipesTMP

                                        ' Pictures are copied and the pack is recorded only when
                                        ' at least one recipe was imported, changed or found
                                        ' unchanged.
                                        If (mOkRecipesTmp > 0 Or mChangeRecipesTmp > 0 Or mNoChangeRecipesTmp > 0) And (mErrorPackRecipe = mErrorPackBefore) Then

                                            ' Přidání pokrmů a vložení do databáze
                                            Dim mMainFolder As String
                                            ' Removing the file name leaves the unzip folder. Its
                                            ' Main, Author and Ingredient subfolders must all
                                            ' exist, because Directory.GetFiles throws for a
                                            ' missing folder and nothing here catches it.
                                            mMainFolder = RemoveLastSeparator(mFileUnZip, mFileSuck(mFileUnZip))

                                            mOpenFile = System.IO.Directory.GetFiles(mMainFolder & "Main\")
                                            For mFileIndex = 0 To UBound(mOpenFile)
                                                ' Overwrite is on, so pictures with the same name
                                                ' from an earlier pack are replaced.
                                                System.IO.File.Copy(mOpenFile(mFileIndex), Main.App.Path & "\" & Main.App.PicturesPath & "\Main\" & mFileSuck(mOpenFile(mFileIndex)), True)
                                            Next

                                            mOpenFile = System.IO.Directory.GetFiles(mMainFolder & "Author\")
                                            For mFileIndex = 0 To UBound(mOpenFile)
                                                System.IO.File.Copy(mOpenFile(mFileIndex), Main.App.Path & "\" & Main.App.PicturesPath & "\Author\" & mFileSuck(mOpenFile(mFileIndex)), True)
                                            Next

                                            mOpenFile = System.IO.Directory.GetFiles(mMainFolder & "Ingredient\")
                                            For mFileIndex = 0 To UBound(mOpenFile)
                                                System.IO.File.Copy(mOpenFile(mFileIndex), Main.App.Path & "\" & Main.App.PicturesPath & "\Ingredient\" & mFileSuck(mOpenFile(mFileIndex)), True)
                                            Next

                                            ' Once recorded, any later file with the same name is
                                            ' deleted unread and counted in mDuplicityPack. The
                                            ' date is stored as dd.MM.yyyy text.
                                            AuxiliaryFunction.ExecuteSQL("INSERT INTO DownloadedPacks (rName, rDate) VALUES ('" & Replace(mFileSuck(mRecipeCook(i)), "'", "''") & "', '" & Format(Now, "dd.MM.yyyy") & "')", "")

                                            'Vymazání souborů receptu a RecipePacku
                                            System.IO.File.Delete(mRecipeCook(i))
                                            ' Both the package and its extracted recipes.ecd are
                                            ' removed; the extracted pictures stay in Temp\Tmp1
                                            ' until it is next cleared.
                                            System.IO.File.Delete(mFileUnZip)
                                        End If
                                    Else
                                        mErrorPackRecipe = mErrorPackRecipe + 1
                                    End If
                                End If
                            Else
                                ' The unzip failure is logged with the full path of the package.
                                LogText = LogText & "(" & CStr(Now()) & ")" & " ERROR-3110: " & Lng("ELG00007") & ": RecipePack='" & mRecipeCook(i) & "'" & vbNewLine & vbNewLine
                                mErrorPackRecipe = mErrorPackRecipe + 1
                            End If
                        Else
                            ' An already imported package is deleted without being opened.
                            System.IO.File.Delete(mRecipeCook(i))
                            mDuplicityPack = mDuplicityPack + 1
                        End If
                    End If
                Next
                If LogText <> "" Then
                    ' The log file is replaced on each run, so it holds only this run's LogText,
                    ' including entries appended by eImportRecipeFile.
                    If System.IO.File.Exists(Main.App.Path & "\errorlog.log") Then
                        System.IO.File.Delete(Main.App.Path & "\errorlog.log")
                    End If
                    My.Computer.FileSystem.WriteAllText(Main.App.Path & "\errorlog.log", LogText, False, Main.EncodeWin)
                End If
                eImportPackage = True
            End If
        End If

    End Function

    ''' <summary>
    ''' Import jedno XML file
    ''' </summary>
    ''' <param name="EcfFile">Cesta k souboru s pokramy</param>
    ''' <param name="ChangedRecipes">Modifikovany rezpt</param>
    ''' <param name="ImportedRecipes">Importovany recept</param>
    ''' <param name="NoChangedRecipes">Nezmeneny recept</param>
    ''' <param name="mRecipePackName">Jemno balicku receptu</param>
    Public Function eImportRecipeFile(ByVal EcfFile As String, ByRef ChangedRecipes As Integer, ByRef ImportedRecipes As Integer, ByRef NoChangedRecipes As Integer, ByRef ErrorIportedRecipes As Integer, ByRef ErrorPasswordRecipe As Integer, ByRef mErrorNoAccessPackRecipes As Integer, ByRef mDuplicityRecipes As Integer, ByVal mRecipePackName As String) As Boolean
        ' The per-file counters start at 0. The result is True unless the file is empty or an
        ' exception reaches the Catch.
        ChangedRecipes = 0
        ImportedRecipes = 0
        NoChangedRecipes = 0
        ErrorIportedRecipes = 0
        ErrorPasswordRecipe = 0
        mDuplicityRecipes = 0

        Dim mDateVersionData As String
        Dim mRecipeHeadingKey() As String
        Dim mDateVersionKey() As String
        Dim mIngredientRecipeKey() As String
        Dim mVersionApp As String
        Dim mPohled As Integer
        Dim mDescription As String
        Dim mDateCreate As String
        Dim mCreatedName As String
        Dim NaStrance As Integer
        Dim i As Integer
        Dim mTextLogging As String = ""
        Dim mName As String = ""
        Dim mProcedure As String = ""
        Dim eXML As New System.Xml.XmlDocument
        ' With no resolver, Load does not fetch external resources such as DTDs referenced by the
        ' document.
        eXML.XmlResolver = Nothing
        Dim mSaveRecipe As Integer
        Dim IDRecept As String
        Dim mPocitadlo As Integer = 0
        Dim mOldFolder As String
        ' The array is re-sized to (7, n) for each recipe before use.
        Dim mIngredientFromNewFile(6, 0) As String
        Dim mIDMain As String = ""
        Dim mNamePack As String

        Try

            eImportRecipeFile = True
            mDescription = ""
            mDateVersionData = ""

            Dim mNoVersion As New IO.FileInfo(EcfFile)

            ' An empty file is logged and returns False, so eImportPackage counts it as a pack
            ' error.
            If mNoVersion.Length = 0 Then
                LogText = LogText & "(" & CStr(Now()) & ")" & " ERROR-3919: Soubor má nulovou délku - " & EcfFile & vbNewLine
                Return False
            Else
                eXML.Load(EcfFile)

                IDRecept = "0" ' Pri importu to neexistuje - takze nastaveno na 0

                'INSERT recepty
                mOldFolder = RemoveLastSeparator(EcfFile, mFileSuck(EcfFile))

                mTextLogging = mTextLogging & "(" & CStr(Now()) & ")Načítání XML - hlavička"
                'Nacitani hlavicky
                Dim hoXML As System.Xml.XmlNode
                ' If any of these six children is missing, SelectSingleNode gives Nothing and
                ' InnerText throws, so the whole file goes to the Catch. With several Caption
                ' nodes, the last one's values are kept.
                For Each hoXML In eXML.SelectNodes("/ECF/Caption")
                    mDateVersionData = hoXML.SelectSingleNode("VersionData").InnerText
                    mDescription = hoXML.SelectSingleNode("Description").InnerText
                    mNamePack = hoXML.SelectSingleNode("RecipesPack").InnerText
                    mDateCreate = hoXML.SelectSingleNode("Date").InnerText
                    mCreatedName = hoXML.SelectSingleNode("UserName").InnerText
                    mVersionApp = hoXML.SelectSingleNode("VersionApp").InnerText
                Next

                mTextLogging = mTextLogging & "...OK" & vbNewLine

                mBackbroundValue1 = 0
                ' Progress runs from 0 to the number of Recipe nodes; mBackbroundValue1 is
                ' advanced once per recipe below.
                mBackbroundValue2 = eXML.SelectNodes("/ECF/CookRecipes/Recipe").Count

                mPohled = 0

                Dim mIDCategory As String
                mIDCategory = ""

                ReDim mRecipeHeadingKey(0)
                ReDim mDateVersionKey(0)

                mTextLogging = mTextLogging & "(" & CStr(Now()) & ")" & "Načítání XML - recepty" & vbNewLine

                'Nacitani receptu
                For Each NaStranceXML As System.Xml.XmlNode In eXML.SelectNodes("/ECF/CookRecipes/Recipe")

                    'Vynulovani pred kazdy novy recept
                    mTextLogging = ""
                    ' One-based number of the current recipe, used as the progress value.
                    mPohled = mPohled + 1

                    mBackbroundValue1 = mPohled

                    For Each mHeading As System.Xml.XmlNode In NaStranceXML.SelectNodes("Heading")

                        ' ID, Owner_ID, Name and Procedure are required. A missing one throws, and
                        ' the Catch discards the counts already made for earlier recipes in this
                        ' file.
                        mIDMain = mHeading.SelectSingleNode("ID").InnerText
                        mIDCategory = mHeading.SelectSingleNode("Owner_ID").InnerText
                        mName = mHeading.SelectSingleNode("Name").InnerText
                        mProcedure = mHeading.SelectSingleNode("Procedure").InnerText

                        NaStrance = 0
                        ' Each Heading child becomes a column named "r" plus the element name,
                        ' paired by index with its text. Rating is skipped when rating import is
                        ' off.
                        For i = 0 To mHeading.ChildNodes.Count - 1
                            If Not (LCase(mHeading.ChildNodes.Item(i).Name) = "rating" And Main.App.ImportRating = False) Then
                                ReDim Preserve mRecipeHeadingKey(NaStrance)
                                ReDim Preserve mDateVersionKey(NaStrance)

                                'ponechani puvodniho ownera
                                If LCase(mHeading.ChildNodes.Item(i).Name) = "category_id" And mHeading.ChildNodes.Item(i).InnerText = "0" Then
                                    ' A Category_ID of "0" is stored as "18"; any other value is
                                    ' kept. The element name is compared without regard to case.
                                    mDateVersionKey(NaStrance) = "18"
                                Else
                                    mDateVersionKey(NaStrance) = mHeading.ChildNodes.Item(i).InnerText
                                End If

                                ' Prevedeni do databaze
                                mRecipeHeadingKey(NaStrance) = "r" & mHeading.ChildNodes.Item(i).Name

                                NaStrance = NaStrance + 1
                            End If
                        Next

                        ' Three fixed columns follow the heading children. With 5 children kept,
                        ' indices 0 to 4 hold them and 5, 6 and 7 hold rActualNet = 1,
                        ' rErrorSending = 0 and rSending = 1. rSending = 1 keeps the recipe out of
                        ' nkExportECF's default selection, which asks for rSending = 0.
                        ReDim Preserve mRecipeHeadingKey(NaStrance)
                        ReDim Preserve mDateVersionKey(NaStrance)

                        mRecipeHeadingKey(NaStrance) = "rActualNet"
                        mDateVersionKey(NaStrance) = "1"

                        ReDim Preserve mRecipeHeadingKey(NaStrance + 1)
                        ReDim Preserve mDateVersionKey(NaStrance + 1)
                        mRecipeHeadingKey(NaStrance + 1) = "rErrorSending"
                        mDateVersionKey(NaStrance + 1) = "0"

                        ReDim Preserve mRecipeHeadingKey(NaStrance + 2)
                        ReDim Preserve mDateVersionKey(NaStrance + 2)
                        mRecipeHeadingKey(NaStrance + 2) = "rSending"
                        mDateVersionKey(NaStrance + 2) = "1"
                    Next

                    'Nacitani ingrediencí - vycisteni pred kazdym novym pokrmem
                    NaStrance = -1
                    ' The ingredient arrays are reset for each recipe. NaStrance starts at -1, so
                    ' the first Ingredients node fills row 0.
                    ReDim mIngredientRecipeKey(0)
                    ReDim mIngredientFromNewFile(7, 0)

                    mTextLogging = mTextLogging & "(" & CStr(Now()) & ")" & "Načítání XML - ingredience receptů"
                    For Each mIngredients As System.Xml.XmlNode In NaStranceXML.SelectNodes("Ingredients")

                        NaStrance = NaStrance + 1

                        For i = 0 To mIngredients.ChildNodes.Count - 1

                            If NaStrance = 0 Then
                                ' Column names come from the first Ingredients node only; later
                                ' nodes are stored by child position. Child i of node n lands in
                                ' mIngredientFromNewFile(i, n).
                                ReDim Preserve mIngredientRecipeKey(i)
                                mIngredientRecipeKey(i) = "r" & mIngredients.ChildNodes.Item(i).Name
                            End If

                            ' ReDim Preserve can grow only the last dimension, which is why
                            ' ingredients are the second index. The first index is fixed at 0 to
                            ' 7, so a ninth child throws and goes to the Catch.
                            ReDim Preserve mIngredientFromNewFile(7, NaStrance)
                            mIngredientFromNewFile(i, NaStrance) = mIngredients.ChildNodes.Item(i).InnerText
                        Next
                    Next

                    mTextLogging = mTextLogging & "....OK" & vbNewLine

                    mTextLogging = mTextLogging & "(" & CStr(Now()) & ")" & "Načítání XML - ukládání receptů"
                    'Generovani dalsiho receptu
                    If eExistRecipe(mName, mProcedure, False, mIDMain) Then
                        mSaveRecipe = eQuickSaveRecipe(mIDMain, mRecipeHeadingKey, mDateVersionKey, mIngredientRecipeKey, mIngredientFromNewFile, mRecipePackName, True, mIDCategory)
                    Else
                        mSaveRecipe = 5
                    End If


                    mTextLogging = mTextLogging & "....OK" & vbNewLine

                    ' Save codes 0 to 5 each increment one counter; any other code is counted
                    ' nowhere.
                    Select Case mSaveRecipe
                        Case 0 'Pokrm nevysvetlen - ok
                            ImportedRecipes = ImportedRecipes + 1

                        Case 1 'Prepsani pokrmu - duplicita
                            ChangedRecipes = ChangedRecipes + 1

                        Case 2 'Nezmeneny pokrm
                            NoChangedRecipes = NoChangedRecipes + 1

                        Case 3 'Chyby pri porovnavani pokrmu
                            ErrorIportedRecipes = ErrorIportedRecipes + 1

                        Case 4 'Chyba heslo
                            ErrorPasswordRecipe = ErrorPasswordRecipe + 1

                        Case 5 'duplicita pokrmu
                            mDuplicityRecipes = mDuplicityRecipes + 1

                    End Select
                Next
            End If

            ' Leaves with the True set at the start of the Try.
            Exit Function
        Catch
            ' Err.Description gives the caught error's message. mTextLogging is reset for each
            ' recipe, so in logging mode only the steps of the recipe that failed are added.
            LogText = LogText & "(" & CStr(Now()) & ")" & " ERROR-3311: " & Lng("ELG00008") & ": RecipePack='" & mFileSuck(EcfFile) & "'" & vbNewLine & "Chyba: " & Err.Description & vbNewLine
            If Main.App.LogingMode = True Then
                LogText = LogText & mTextLogging
            End If
            LogText = LogText & vbNewLine
            Return False
        End Try

    End Function

End Module

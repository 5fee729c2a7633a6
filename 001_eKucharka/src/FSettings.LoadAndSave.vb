' Loads the settings form's controls from the shared App values and stored settings, previews a
' recipe template on request, and writes the edited values back when OK is pressed. The Load
' handler fills the lookup lists first and then copies App values into the controls.
' InitializeTemplates fills six template combo boxes from per-language folders under the
' application path. OK checks the e-mail fields before calling fSaveSettings. fSaveSettings
' updates App, stores each value through UlozNastaveni, writes the language to the INI file,
' passes FMain to SetSettingsApp and closes the form.
Imports FirebirdSql.Data.FirebirdClient
Imports System.IO
Partial Public Class FSettings
    Inherits System.Windows.Forms.Form

    Private Sub FSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This block runs only while the caption still equals "_Nastaveni". It localizes the form
        ' through LokalForm, shows the ID, fills the three user-field packs and removes a tab
        ' page.
        If Me.Text = "_Nastaveni" Then
            LokalForm(Me)
            Me.Label4.Text = App.Ekucharka_ID
            ComboBox_UserFieldPack.Items.Clear()
            ComboBox_UserFieldPack.Items.Add(Lng("SET00028"))
            ComboBox_UserFieldPack.Items.Add(Lng("SET00029"))
            ComboBox_UserFieldPack.Items.Add(Lng("SET00030"))
            ' Changing SelectedIndex from -1 to 0 raises
            ' ComboBox_UserFieldPack_SelectedIndexChanged, so the first pack's tree, name and
            ' visibility are loaded here without a user click.
            ComboBox_UserFieldPack.SelectedIndex = 0

            NacteniZemi(Me.FTCountry, False)
            NacteniNastaveniInternet()
            ' Removing the page at index 1 shifts every later page down by one index. This matters
            ' for the TabControl1.SelectedIndex used in OK_Button_Click_1.
            Me.TabControl1.TabPages.RemoveAt(1)
        End If
        ' The lists are filled before the Text assignments below, so the stored texts can match
        ' items that already exist.
        LoadFavouriteGrid()

        NacteniJednotek(Me.Text_Unit)
        NacteniJazyku(Me.FTLanguage, False, True)
        NacteniJazyku(Me.Combo_LanguageTranslate, True, False)             'Dodelana volba
        NacteniLanguages()
        NacteniImportItems()

        'Nacteni uchovanch hodnot
        Me.Combo_LanguageTranslate.Text = App.TranslatedLanguage
        Me.CheckBox_LocalizeRecipes.Checked = App.TranslatedRecipes

        Me.Text_Name.Text = App.NazevUzivatele
        Me.Text_Unit.Text = App.DefaultUnit
        Me.FTLanguage.Text = App.DefaultLanguage
        ' InitializeTemplates builds its folder paths from Combo_Language.Text, so it must run
        ' after the language lists above are filled.
        InitializeTemplates()
        Me.Text_NewRecipe.Value = App.NovyReceptMaxDni

        ' The setting comes back as a string with default "0" and is converted implicitly when
        ' assigned to Value.
        Text_RemindCallendar.Value = NactiNastaveni("eRemindCallendar", "0")

        Me.CheckBox_DefaultClient.Checked = App.SendEmailDefaultClient
        Me.Text_Email.Text = App.EmailAdresa
        Me.Text_Password.Text = App.SMTPPasword
        Me.FCSMTPAutor.Checked = App.SMTPAuthorization
        Me.Text_UserName.Text = App.SMTPUserName
        Me.Text_SMTPPort.Value = App.SMTPPort
        Me.Text_SMTPServer.Text = App.SMTPServer
        ' App.CheckConnectionInternet is used as an item index. It must lie between 0 and
        ' Items.Count - 1, or Items() throws ArgumentOutOfRangeException. fSaveSettings saves it
        ' from SelectedIndex.
        Me.Text_ConnectionInternet.Text = Text_ConnectionInternet.Items(App.CheckConnectionInternet)
        ' An empty country ID leaves no country selected. Any other ID is turned into its display
        ' text by eIDToCountry.
        If App.DefaultCountry = "" Then
            Me.FTCountry.SelectedIndex = -1
        Else
            Me.FTCountry.Text = eIDToCountry(App.DefaultCountry, True)
        End If

        'Import RecepyPacku
        Me.Check_RecPackImportMyOpravy.Checked = App.ImportEditMyRecipes
        Me.Check_RecPackImportNaimp.Checked = App.ImportEditImportedRecipes
        Me.Check_RecPackImportOpravy.Checked = App.ImportEditImportedAndEditRecipes
        Me.Check_ValidateDuplicity.Checked = App.UpozornovatDuplicitniRecepty
        Me.Check_RecPackImportHodnoceni.Checked = App.ImportRating

    End Sub
    ''' <summary>
    ''' Fills each of the six template lists from
    ''' Templates\&lt;category&gt;\&lt;Combo_Language.Text&gt;. It falls back to the czech folder
    ''' when the language folder is missing or empty. Only .htm or .html files are listed, each
    ''' passed through mFileSuck. Afterwards the saved choice for each list is restored, and the
    ''' first entry is used if the restored text is empty. The czech folder must exist, or GetFiles
    ''' throws. Each list needs at least one entry, or SelectedIndex = 0 throws.
    ''' </summary>
    Public Sub InitializeTemplates()
        Dim SoubArr() As String
        Dim a As Integer
        If Directory.Exists(App.Path & "\Templates\Preview\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\Preview\" & Combo_Language.Text)
            ' UBound returns -1 when GetFiles found no files in the language folder.
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\Preview\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\Preview\czech")
        End If
        Me.Text_SablonaNahled.Items.Clear()
        For a = 0 To UBound(SoubArr)
            ' The extension test ignores case. For example, "Menu.HTML" has the last five
            ' characters ".HTML", which lower to ".html" and match. "menu.htm.bak" matches neither
            ' test and is skipped.
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_SablonaNahled.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        If Directory.Exists(App.Path & "\Templates\Master\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\Master\" & Combo_Language.Text)
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\Master\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\Master\czech")
        End If
        Me.Text_SablonaDetail.Items.Clear()
        For a = 0 To UBound(SoubArr)
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_SablonaDetail.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        If Directory.Exists(App.Path & "\Templates\PrintShoppingList\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintShoppingList\" & Combo_Language.Text)
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintShoppingList\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintShoppingList\czech")
        End If
        Me.Text_SablonaNakupListek.Items.Clear()
        For a = 0 To UBound(SoubArr)
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_SablonaNakupListek.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        If Directory.Exists(App.Path & "\Templates\PrintRecipe\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintRecipe\" & Combo_Language.Text)
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintRecipe\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintRecipe\czech")
        End If
        Me.Text_SablonaTisk.Items.Clear()
        For a = 0 To UBound(SoubArr)
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_SablonaTisk.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        If Directory.Exists(App.Path & "\Templates\PrintCallendar\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\" & Combo_Language.Text)
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\czech")
        End If
        Me.Text_SablonaJidelnicek.Items.Clear()
        For a = 0 To UBound(SoubArr)
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_SablonaJidelnicek.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        ' The daily menu list reads the same PrintCallendar folder as the calendar list above, so
        ' both offer the same files.
        If Directory.Exists(App.Path & "\Templates\PrintCallendar\" & Combo_Language.Text) = True Then
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\" & Combo_Language.Text)
            If UBound(SoubArr) = -1 Then
                SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\czech")
            End If
        Else
            SoubArr = Directory.GetFiles(App.Path & "\Templates\PrintCallendar\czech")
        End If
        Me.Text_JidelnicekDenni.Items.Clear()
        For a = 0 To UBound(SoubArr)
            If Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 4)) = ".htm" Or Microsoft.VisualBasic.LCase(Microsoft.VisualBasic.Right(SoubArr(a), 5)) = ".html" Then
                Me.Text_JidelnicekDenni.Items.Add(mFileSuck(SoubArr(a)))
            End If
        Next a

        ' The stored value has the form "language\file", as built in fSaveSettings. It goes
        ' through the same mFileSuck as the listed files, so both are processed alike before being
        ' shown.
        Me.Text_SablonaNahled.Text = mFileSuck(App.TemplatesPreview)
        If Me.Text_SablonaNahled.Text = "" Then Me.Text_SablonaNahled.SelectedIndex = 0

        Me.Text_SablonaDetail.Text = mFileSuck(App.TemplatesMaster)
        If Me.Text_SablonaDetail.Text = "" Then Me.Text_SablonaDetail.SelectedIndex = 0

        Me.Text_SablonaNakupListek.Text = mFileSuck(App.TemplatePrintShoppingList)
        If Me.Text_SablonaNakupListek.Text = "" Then Me.Text_SablonaNakupListek.SelectedIndex = 0

        Me.Text_SablonaTisk.Text = mFileSuck(App.TemplatePrintRecipe)
        If Me.Text_SablonaTisk.Text = "" Then Me.Text_SablonaTisk.SelectedIndex = 0

        Me.Text_SablonaJidelnicek.Text = mFileSuck(App.TemplatePrintCallendar)
        If Me.Text_SablonaJidelnicek.Text = "" Then Me.Text_SablonaJidelnicek.SelectedIndex = 0

        Me.Text_JidelnicekDenni.Text = mFileSuck(App.TemplatePrintDayCallendar)
        If Me.Text_JidelnicekDenni.Text = "" Then Me.Text_JidelnicekDenni.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Renders the chosen preview template with a real recipe and opens the result. Nothing happens
    ''' unless Dir finds the selected file in the App.Language folder, because Dir returns "" when
    ''' the file is missing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Preview.Click
        Dim nID As String
        Dim htmlText As String
        If Dir(App.Path & "\Templates\Preview\" & App.Language & "\" & Me.Text_SablonaNahled.Text) <> "" Then
            ' The recipe cached in Main.CashRecipeHtml is preferred. Otherwise an ID is fetched
            ' from the Recipe table through SelectSQL. If that yields "", no preview is made.
            If Main.CashRecipeHtml.Id <> "" Then
                nID = Main.CashRecipeHtml.Id
            Else
                nID = SelectSQL("SELECT rID FROM Recipe")
            End If

            If nID <> "" Then
                'Otevrit stranku v Prohlizeci
                htmlText = My.Computer.FileSystem.ReadAllText(App.Path & "\Templates\Preview\" & App.Language & "\" & Me.Text_SablonaNahled.Text, Main.EncodeWin)
                ' eTemplateRecipes fills the template with the recipe's data. The result is kept
                ' in PreviewHtml(1) and then written to disk from there.
                PreviewHtml(1) = eTemplateRecipes(htmlText, nID, True, True)
                ' The file is written with Main.EncodeWin, the same encoding used to read the
                ' template, and append is False. Each preview therefore overwrites the single
                ' ~~preview.htm in that language folder.
                My.Computer.FileSystem.WriteAllText(App.Path & "\Templates\Preview\" & App.Language & "\~~preview.htm", Main.PreviewHtml(1), False, Main.EncodeWin)
                ' Process.Start hands the .htm file to the shell, which opens it in the default
                ' program for that file type.
                System.Diagnostics.Process.Start(App.Path & "\Templates\Preview\" & App.Language & "\~~preview.htm")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The e-mail check applies only when the default mail client is not chosen. It fails on any of
    ''' these: an empty address, an address without "@", an empty SMTP server, or authorization on
    ''' with an empty user name or password. For example, the address "@" with default client off
    ''' shows the question.
    ''' </summary>
    Private Sub OK_Button_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Test Emailu!
        If (Trim(Text_Email.Text) = "" Or Me.Text_Email.Text = "@" Or InStr(Text_Email.Text, "@") = 0 Or Trim(Me.Text_SMTPServer.Text) = "" Or (Me.FCSMTPAutor.Checked = True And (Trim(Text_UserName.Text) = "" Or Trim(Me.Text_Password.Text) = ""))) And Me.CheckBox_DefaultClient.Checked = False Then
            ' Answering No switches to the default client and saves anyway. Any other answer opens
            ' the tab at index 1, focuses the address box and leaves the form open without saving.
            If MsgBox((Lng("SET00037") & "!") & vbCrLf & Lng("SET00038") & "." & vbCrLf & vbCrLf & Lng("SET00039") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.No Then
                Me.CheckBox_DefaultClient.Checked = True
                fSaveSettings()
            Else
                TabControl1.SelectedIndex = 1
                Me.Text_Email.Focus()
            End If
        Else
            fSaveSettings()
        End If
    End Sub

    ''' <summary>
    ''' Copies every control into its App field and stores it under a fixed key through
    ''' UlozNastaveni. These keys must match the ones read back elsewhere, such as eRemindCallendar
    ''' in FSettings_Load. App.Language is updated before the template paths are built, so a
    ''' language change also moves all six template paths.
    ''' </summary>
    Sub fSaveSettings()
        'Profil
        App.NazevUzivatele = Me.Text_Name.Text
        UlozNastaveni("eEKUserName", App.NazevUzivatele)
        App.DefaultUnit = Me.Text_Unit.Text
        'Jazyk
        App.DefaultLanguage = Me.FTLanguage.Text
        'Oblast
        App.DefaultCountry = eCountryToID(Me.FTCountry.Text)

        'Program
        If Combo_Language.Text <> "" Then
            ' The language is written to eKucharka.ini and to App.Language only when one is
            ' chosen. An empty combo keeps the current language.
            SetINIFile(App.Path & "\eKucharka.ini", "language", Combo_Language.Text)
            App.Language = Me.Combo_Language.Text
        End If
        App.NovyReceptMaxDni = Me.Text_NewRecipe.Value
        UlozNastaveni("eNewRecipeDays", Me.Text_NewRecipe.Value)
        UlozNastaveni("eRemindCallendar", Me.Text_RemindCallendar.Value)
        App.UpozornovatDuplicitniRecepty = Me.Check_ValidateDuplicity.Checked

        UlozNastaveni("eRemindCallendar", mBoolToInt(Me.Check_ValidateDuplicity.Checked))

        App.UpozornovatDuplicitniRecepty = Me.Check_ValidateDuplicity.Checked
        UlozNastaveni("eValidateRecipe", eBolToInt(Me.Check_ValidateDuplicity.Checked))

        'Email
        App.SendEmailDefaultClient = Me.CheckBox_DefaultClient.Checked
        App.EmailAdresa = Me.Text_Email.Text
        App.SMTPPasword = Text_Password.Text
        ' The comparison gives a Boolean that is True only when the box is fully Checked.
        App.SMTPAuthorization = Me.FCSMTPAutor.CheckState = CheckState.Checked
        App.SMTPUserName = Me.Text_UserName.Text
        App.SMTPPort = Me.Text_SMTPPort.Value
        App.SMTPServer = Me.Text_SMTPServer.Text

        UlozNastaveni("eSendEmailDefaultClient", App.SendEmailDefaultClient)
        ' Only the password passes through MyCodeText before storing. The other SMTP values are
        ' stored as they are.
        UlozNastaveni("eSMTPPassword", MyCodeText(App.SMTPPasword))
        UlozNastaveni("eSMTPUserName", App.SMTPUserName)
        UlozNastaveni("eSMTPAuthorization", App.SMTPAuthorization)
        UlozNastaveni("eSMTPPort", App.SMTPPort)
        UlozNastaveni("eEmailAddress", App.EmailAdresa)
        UlozNastaveni("eSMTPServer", App.SMTPServer)

        'Oblast
        App.DefaulCountry = eCountryToID(Me.FTCountry.Text)

        'šablony
        App.TemplatesPreview = App.Language & "\" & Me.Text_SablonaNahled.Text
        App.TemplatesMaster = App.Language & "\" & Me.Text_SablonaDetail.Text
        App.TemplatePrintShoppingList = App.Language & "\" & Me.Text_SablonaNakupListek.Text
        App.TemplatePrintRecipe = App.Language & "\" & Me.Text_SablonaTisk.Text
        App.TemplatePrintCallendar = App.Language & "\" & Me.Text_SablonaJidelnicek.Text
        App.TemplatePrintDayCallendar = App.Language & "\" & Me.Text_JidelnicekDenni.Text

        'Jazyk
        App.TranslatedLanguage = Me.Combo_LanguageTranslate.Text
        App.TranslatedLanguageID = eLanguageToID(App.TranslatedLanguage)
        App.TranslatedRecipes = Me.CheckBox_LocalizeRecipes.Checked

        UlozNastaveni("eTranslatedLanguage", App.TranslatedLanguage)
        UlozNastaveni("eTranslatedRecipes", App.TranslatedRecipes)

        UlozNastaveni("eTemplatePreview", App.TemplatesPreview)
        UlozNastaveni("eTemplateMaster", App.TemplatesMaster)
        UlozNastaveni("eTemplateMasterSize", App.TemplateMasterSize)
        UlozNastaveni("eTemplatePrintShoppingList", App.TemplatePrintShoppingList)
        UlozNastaveni("eTemplatePrintRecipe", App.TemplatePrintRecipe)
        UlozNastaveni("eTemplateCallendar", App.TemplatePrintCallendar)
        UlozNastaveni("eTemplateDayCallendar", App.TemplatePrintDayCallendar)
        ' All six TemplatePreviewHtml entries, indexes 0 through 5, are emptied. Nothing built
        ' from the earlier template choices stays there.
        TemplatePreviewHtml(0) = "" : TemplatePreviewHtml(1) = "" : TemplatePreviewHtml(2) = "" : TemplatePreviewHtml(3) = "" : TemplatePreviewHtml(4) = "" : TemplatePreviewHtml(5) = ""

        'Nastaveni Import Recepty Pack
        App.ImportEditMyRecipes = Me.Check_RecPackImportMyOpravy.CheckState = CheckState.Checked
        App.ImportEditImportedRecipes = Me.Check_RecPackImportNaimp.CheckState = CheckState.Checked
        App.ImportEditImportedAndEditRecipes = Me.Check_RecPackImportOpravy.CheckState = CheckState.Checked
        App.ImportDuplicitniRecepty = Me.Check_ValidateDuplicity.CheckState = CheckState.Checked
        App.ImportRating = Me.Check_RecPackImportHodnoceni.CheckState = CheckState.Checked

        UlozNastaveni("eImportEditMyRecipes", mCInt(App.ImportEditMyRecipes))
        UlozNastaveni("eImportEditImportedRecipes", mCInt(App.ImportEditImportedRecipes))
        UlozNastaveni("eImportEditImportedAndEditRecipes", mCInt(App.ImportEditImportedAndEditRecipes))
        UlozNastaveni("eImportEditImportedAndEditRecipes", mCInt(App.ImportEditImportedAndEditRecipes))
        UlozNastaveni("eImportFavorites", mCInt(App.ImportRating))

        UlozNastaveni("eRemindCallendar", Me.Text_RemindCallendar.Value)
        ' SelectedIndex is stored as a number. FSettings_Load later uses it as an index into
        ' Text_ConnectionInternet.Items.
        UlozNastaveni("eCheckInternetConnection", Me.Text_ConnectionInternet.SelectedIndex)
        App.CheckConnectionInternet = Me.Text_ConnectionInternet.SelectedIndex

        ' The nine unnamed check boxes map in order to the import-item keys. For example,
        ' CheckBox4 maps to eImportItem_Bio and CheckBox9 to eImportItem_UserItem3.
        UlozNastaveni("eImportItem_Rating", mCInt(Me.CheckBox1.Checked))
        UlozNastaveni("eImportItem_Dificulty", mCInt(Me.CheckBox2.Checked))
        UlozNastaveni("eImportItem_Country", mCInt(Me.CheckBox3.Checked))
        UlozNastaveni("eImportItem_Bio", mCInt(Me.CheckBox4.Checked))
        UlozNastaveni("eImportItem_Subcategory", mCInt(Me.CheckBox5.Checked))
        UlozNastaveni("eImportItem_Language", mCInt(Me.CheckBox6.Checked))
        UlozNastaveni("eImportItem_UserItem1", mCInt(Me.CheckBox7.Checked))
        UlozNastaveni("eImportItem_UserItem2", mCInt(Me.CheckBox8.Checked))
        UlozNastaveni("eImportItem_UserItem3", mCInt(Me.CheckBox9.Checked))


        ' SetSettingsApp gets the main form only after every App field and stored key above has
        ' been updated. Close comes last.
        SetSettingsApp(FMain)

        Me.Close()
    End Sub

    Private Sub ComboBox_UserFieldPack_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox_UserFieldPack.SelectedIndexChanged
        Dim Vidi As String

        ' Only indexes 0 to 2 are handled. When nothing is selected, SelectedIndex is -1 and the
        ' handler does nothing.
        If ComboBox_UserFieldPack.SelectedIndex >= 0 And ComboBox_UserFieldPack.SelectedIndex < 3 Then
            LoadTreeviewUserFields(ComboBox_UserFieldPack.SelectedIndex)

            ' The & operator binds more loosely than +, so the index is incremented first.
            ' SelectedIndex 2 therefore reads the key "eUserFieldDefName3".
            Text_NameUserFieldDef.Text = NactiNastaveni("eUserFieldDefName" & ComboBox_UserFieldPack.SelectedIndex + 1, "")
            Vidi = NactiNastaveni("eUserFieldDefVisible" & ComboBox_UserFieldPack.SelectedIndex + 1, "0")
            ' Only the stored text "1" checks the box. Anything else, including the default "0",
            ' unchecks it.
            If Vidi = "1" Then
                CheckBox_UseUserFieldPack.CheckState = CheckState.Checked
            Else
                CheckBox_UseUserFieldPack.CheckState = CheckState.Unchecked
            End If
        End If
    End Sub

End Class

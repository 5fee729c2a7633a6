Imports System.IO
Imports System.Text

''' <summary>
''' Holds the application's shared state and startup logic: the settings record App, the record
''' structures passed between forms, and public variables that any form can read or change.
''' Inicializace collects .ecf command-line arguments into RecipePackParam and reads the language
''' and admin flag from eKucharka.ini. It then creates the folder tree and calls PripojeniTabulky,
''' which chooses, copies or migrates a database file and opens it through Firebird. Settings
''' loading and the online check run only while RezimKucharky is still 0 after that call.
''' mCopyRecipePackFromParam and mAutoImport later move the collected packs into New_recipes and
''' open the import dialog.
''' </summary>
Module Main
    
    ''' <summary>
    ''' One record for all application settings, kept in the single shared App. In this module
    ''' Inicializace fills Path, PathApplicationData, Language, EKAdmin and PicturesPath,
    ''' PripojeniTabulky fills DataVersion, and Inicializace fills OnlineRunning in normal mode.
    ''' </summary>
    Public Structure SetingsEK
        Dim Path As String
        Dim PathApplicationData As String
        Dim WindowState As Integer
        Dim Language As String
        Dim PrepocetReceptu As Boolean
        Dim KonverzeZlomku As Boolean
        Dim ImportKonverzeZlomku As Boolean
        Dim UpozornovatDuplicitniRecepty As Boolean
        Dim ImportDuplicitniRecepty As Boolean
        Dim AutomatickyVyzkouseno As Boolean
        Dim SendEmailDefaultClient As Boolean
        Dim SMTPServer As String
        Dim SMTPPort As Integer
        Dim SMTPAuthorization As Boolean
        Dim SMTPUserName As String
        Dim SMTPPasword As String
        Dim EmailAdresa As String
        Dim NazevUzivatele As String
        Dim ExportUmisteniCWR As String
        Dim ExportPictureCWR As String
        Dim ExportPicturePPCCWR As String
        Dim AdresarZalohyDat As String
        Dim PoSpusteniVsechnyRecepty As Boolean
        Dim HelpFile As String
        Dim NazevAplikace As String
        Dim TiskEcek As Boolean
        Dim NovyReceptMaxDni As Integer
        Dim KontrolovatAktualizace As Boolean
        Dim EKAdmin As Boolean
        Dim UserFieldDefName1 As String
        Dim UserFieldDefName2 As String
        Dim UserFieldDefName3 As String
        Dim UserFieldDefVisible1 As Boolean
        Dim UserFieldDefVisible2 As Boolean
        Dim UserFieldDefVisible3 As Boolean
        Dim ParametryHlavOkna As String
        Dim MainGridHeight As Integer
        Dim DefaultOmezeni As String
        Dim DoplnkoveOmezeni As String
        Dim QuickOmezeni1 As String
        Dim QuickOmezeni2 As String
        Dim OmezeniCheck As Boolean
        Dim OmezeniVerifing As Boolean
        Dim OmezeniSelf As Boolean
        Dim OmezeniIsBio As Boolean
        Dim OmezeniIsPicture As Boolean
        Dim OmezeniNoIngredients As Boolean
        Dim OmezeniSubCategory As Integer
        Dim DefaultRazeni As String
        Dim DefaultRazeniSmer As String
        Dim DefaultPocetPorci As Integer
        Dim ZobrazovatPomocnika As Boolean
        Dim HeightRows As Integer
        Dim TemplatesPreview As String
        Dim TemplatesMaster As String
        Dim TemplatePrintShoppingList As String
        Dim TemplatePrintRecipe As String
        Dim TemplatePrintCallendar As String
        Dim TemplatePrintDayCallendar As String
        Dim TemplateMasterSize As Integer
        Dim Ekucharka_ID As String
        ''' <summary>
        ''' Declared without a size, so it stays Nothing until some code ReDims it.
        ''' </summary>
        Dim GridWidthCollums() As Integer
        Dim DefaulCountry As Integer
        Dim DefaultAuthorName As String
        Dim DefaultAuthorPicture As String
        Dim DefaultUnit As String
        Dim DefaultLanguage As String
        Dim DefaultWeightUnit As String
        Dim DefaultCapacityUnit As String
        Dim DataVersion As Integer
        Dim ZakazaneSuroviny As String
        Dim ZakazaneSurovinySQL As String
        Dim DefaultCountry As String
        Dim OnlineRunning As Boolean
        Dim CheckConnectionInternet As Integer
        Dim ImportEditMyRecipes As Boolean
        Dim ImportEditImportedRecipes As Boolean
        Dim ImportEditImportedAndEditRecipes As Boolean
        Dim ImportVerifingRecipes As Boolean
        Dim ImportRating As Boolean
        Dim ShowAllRecipes As Boolean
        Dim OriginalSysDate As String
        Dim PicturesPath As String
        Dim FirstRun As Boolean
        Dim LogingMode As Boolean

        'Extension
        Dim TranslatedRecipes As Boolean
        Dim TranslatedLanguage As String
        Dim TranslatedLanguageID As Integer
    End Structure
    ''' <summary>
    ''' Because SetingsEK is a structure, assigning App to another variable copies it, and changes
    ''' made to the copy do not reach App.
    ''' </summary>
    Public App As SetingsEK
    ''' <summary>
    ''' 0 means normal start. PripojeniTabulky sets 1 just before starting the database migration
    ''' thread, and that makes both PripojeniTabulky and Inicializace skip opening data.dnk, loading
    ''' settings and checking the connection.
    ''' </summary>
    Public RezimKucharky As Integer
    Public KucharkaNotReady As Boolean
    Public mGridRowIndex As Integer  'globalni promenna pro rodzeni radku do gridu (viz procedury mVyberRecept)

    Public ErrorLog_ImportECF As String
    Public Update_AccessDB As Boolean
    Public CloseSplash As Boolean
    Public NoShowSelectInformation As Boolean

    Public mGlobCount As Long
    Public mEndLabel As Label
    Public mEndLabelText As String   'objekty pro ProgresBar ktery je na fromu FImportPackageRecipes
    Public mEndLabelText1 As String   'objekty pro ProgresBar ktery je na fromu FImportPackageRecipes
    Public mBackbroundLabelText As String   'objekty pro ProgresBar ktery je na fromu FImportPackageRecipes
    Public mBackbroundLabel2Text As String   'objekty pro ProgresBar ktery je na fromu FImportPackageRecipes
    Public mBackbroundLabel As Label
    Public mBackbroundLabel2 As Label
    Public mBackbroundValue1 As String
    Public mBackbroundValue2 As String
    Public mEndProgresBar As ProgressBar
    Public cmd As OleDb.OleDbCommand
    Public CheckedUpdates As Boolean
    Public NoAutoChange As Boolean
    Public NoAutoChangePreview As Boolean

    Public ConnString As String
    Public ConnString2 As String

    'promene obsahujici omezeni zobrazovani surovin a je dale prekopirovana do App.Omezeni promeny
    Public MyOmezeni As String

    'promene obsahujici parametry pro ctecku HTML
    Public PreviewHtmlID As String
    Public CashRecipeHtml As Recipe
    Public CashRecipe As Recipe
    Public ConvertCashRecipe As Boolean
    Public CashRecipeImportHtml As Recipe
    Public CashShoppingList As ShoppingList
    Public CashCallendarRecipes As CallendarRecipes

    Public StartTime As Date
    ''' <summary>
    ''' Always has at least one element after Inicializace; with no .ecf arguments that single slot
    ''' is Nothing, so readers must skip blank entries.
    ''' </summary>
    Public RecipePackParam As String()

    Public mIngredients() As Ingredients


    ''' <summary>
    ''' Order matters: the language fallback must run before InitializeLanguage and before the
    ''' per-language template folders are created, and PripojeniTabulky must run before the mode-0
    ''' check because it may switch RezimKucharky to 1.
    ''' </summary>
    Public Sub Inicializace()
        Dim mName As String
        Dim mPocetECFFilesOnParam As Integer

        mPocetECFFilesOnParam = 0
        ' Sizes the array to one slot up front, so UBound is valid even when no argument matches.
        ReDim RecipePackParam(mPocetECFFilesOnParam)
        For Each mName In System.Environment.GetCommandLineArgs
            ' Case-insensitive extension test. Example: the arguments "app.exe", "a.ECF", "b.txt",
            ' "c.ecf" leave RecipePackParam = {"a.ECF", "c.ecf"} and the counter at 2. The first
            ' match uses the pre-made slot 0, because ReDim Preserve to 0 keeps the size at one.
            If LCase(Right(mName, 4)) = ".ecf" Then
                ReDim Preserve RecipePackParam(mPocetECFFilesOnParam)
                RecipePackParam(mPocetECFFilesOnParam) = mName
                mPocetECFFilesOnParam = mPocetECFFilesOnParam + 1
            End If
        Next

        App.Path = Application.StartupPath
        App.PathApplicationData = System.Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData) + "\eCookBook"
        ' A missing key returns the "" default, which the fallback below turns into "czech".
        App.Language = GetINIFile(App.Path & "\eKucharka.ini", "language", "")
        ' Admin mode turns on only when the key's value is exactly "1"; any other value, or a
        ' missing key, leaves it off.
        App.EKAdmin = (GetINIFile(App.Path & "\eKucharka.ini", "ekadmin", "") = "1")

        ' Admin mode keeps its pictures and its database (NK_data.dnk) apart from the normal
        ' Pictures folder and data.dnk.
        If App.EKAdmin Then App.PicturesPath = "NK_Pictures" Else App.PicturesPath = "Pictures"

        If App.Language = "" Then App.Language = "czech"

        InitializeLanguage(App.Language, 0)

        ' Parent folders are listed before their children, so each CreateAdresar call targets a
        ' folder whose parent was created by an earlier line.
        CreateAdresar(App.Path & "\Backup")
        CreateAdresar(App.Path & "\Sendrecipes")
        CreateAdresar(App.Path & "\New_recipes")
        CreateAdresar(App.Path & "\Pictures")
        CreateAdresar(App.Path & "\Pictures\Main")
        CreateAdresar(App.Path & "\Pictures\Author")
        CreateAdresar(App.Path & "\Pictures\Ingredient")
        CreateAdresar(App.Path & "\Pictures\Procedure")
        ' In admin mode the pictures live in NK_Pictures, with the same folders.
        For Each mName In {"", "\Main", "\Author", "\Ingredient", "\Procedure"} : CreateAdresar(App.Path & "\" & App.PicturesPath & mName) : Next
        CreateAdresar(App.Path & "\Temp")
        CreateAdresar(App.Path & "\Temp\Tmp1")
        CreateAdresar(App.Path & "\Temp\Tmp2")
        CreateAdresar(App.Path & "\Temp\Tmp3")
        CreateAdresar(App.Path & "\Templates")
        CreateAdresar(App.Path & "\Templates\Master")
        ' The template folders use App.Language, so they must come after the "czech" fallback, or
        ' the path would end in "\".
        CreateAdresar(App.Path & "\Templates\Master\" & App.Language)

        CreateAdresar(App.Path & "\Templates\Preview")
        CreateAdresar(App.Path & "\Templates\Preview\" & App.Language)

        CreateAdresar(App.Path & "\Templates\PrintCallendar")
        CreateAdresar(App.Path & "\Templates\PrintCallendar\" & App.Language)

        CreateAdresar(App.Path & "\Templates\PrintRecipe")
        CreateAdresar(App.Path & "\Templates\PrintRecipe\" & App.Language)

        CreateAdresar(App.Path & "\Templates\PrintShoppingList")
        CreateAdresar(App.Path & "\Templates\PrintShoppingList\" & App.Language)

        ' The Boolean result is not checked here; only the RezimKucharky value it may change
        ' affects what follows.
        PripojeniTabulky()
        ' Skipped while the migration thread runs (mode 1), so settings are not read during the
        ' migration.
        If RezimKucharky = 0 Then
            GetSettingsApp()
            App.OnlineRunning = IsConnectNet()
        End If


    End Sub

    ''' <summary>
    ''' Picks the database file and opens it, returning False after showing an error when neither
    ''' data.dnk nor data.int can serve. In admin mode mIsOk is never cleared, so that branch
    ''' returns True unless File.Copy throws.
    ''' </summary>
    Public Function PripojeniTabulky() As Boolean
        Dim mIsOk As Boolean
        Dim TmpData As String

        ' Major and Minor are joined as text and then converted to a number: version 2.5 gives
        ' "25" → 25, and 2.10 gives "210" → 210.
        App.DataVersion = My.Application.Info.Version.Major & My.Application.Info.Version.Minor

        mIsOk = True

        TmpData = App.Path & "\data.dnk"
        If App.EKAdmin = False Then

            ' An update flag of "1" in the INI file asks for data to be moved from data.int into
            ' the existing data.dnk, or for data.dnk to be created when it is missing.
            If GetINIFile(App.Path & "\eKucharka.ini", "databaseupdate", "") = "1" Then

                If System.IO.File.Exists(App.Path & "\data.dnk") = True Then
                    ' When IsUpdatedDatabase reports False, the flag is cleared and data.dnk is
                    ' opened straight away, with no migration.
                    If IsUpdatedDatabase() = False Then
                        Firebird.Database = App.Path & "\data.dnk"
                        SetINIFile(App.Path & "\eKucharka.ini", "databaseupdate", "0")
                        Firebird.OpenSQLConnection("")
                    Else
                        If System.IO.File.Exists(App.Path & "\data.int") Then     'prenos dat do databaze ekucharky
                            mCloseSplash()
                            MsgBox(Lng("DAT00014") & "." & vbCrLf & Lng("DAT00015") & "." & vbCrLf & Lng("DAT00017") & ".", MsgBoxStyle.Information, Lng("DAT00015"))
                            ' Set before the thread starts, so the mode-0 block below does not
                            ' open data.dnk while the migration works on it.
                            RezimKucharky = 1

                            Dim _UpdateDB As New MojeTrida
                            Dim _UpdateDB_Thread As New System.Threading.Thread(AddressOf _UpdateDB.ZahajeniUpdate)
                            _UpdateDB_Thread.Start()

                        Else
                            MsgBox(Lng("ERR00025") & "!" & vbCrLf & Lng("ERR00028") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                            mIsOk = False

                        End If
                    End If
                Else
                    ' The flag is cleared before the copy, so a fresh data.dnk made from data.int
                    ' counts as current.
                    SetINIFile(App.Path & "\eKucharka.ini", "databaseupdate", "0")
                    If System.IO.File.Exists(App.Path & "\data.int") Then
                        File.Copy(App.Path & "\data.int", App.Path & "\data.dnk")
                        Firebird.Database = App.Path & "\data.dnk"
                    Else
                        MsgBox(Lng("ERR00025") & "!" & vbCrLf & Lng("ERR00028") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        mIsOk = False

                    End If
                End If

            Else

                ' Without the update flag, data.int is only a template copied once when data.dnk
                ' is missing; an existing data.dnk is never replaced.
                If System.IO.File.Exists(App.Path & "\data.dnk") = False Then
                    If System.IO.File.Exists(App.Path & "\data.int") Then
                        File.Copy(App.Path & "\data.int", App.Path & "\data.dnk")
                        Firebird.Database = App.Path & "\data.dnk"
                    Else
                        MsgBox(Lng("ERR00025") & "!" & vbCrLf & Lng("ERR00028") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                        mIsOk = False
                    End If
                End If

            End If

            ' Reached in every non-admin case except an active migration. It opens whatever
            ' data.dnk exists at this point and reports an error only when there is none.
            If RezimKucharky = 0 Then
                If System.IO.File.Exists(App.Path & "\data.dnk") Then
                    Firebird.Database = App.Path & "\data.dnk"
                    Firebird.OpenSQLConnection("")
                Else
                    mCloseSplash()
                    MsgBox(Lng("DAT00001") & "!" & vbCrLf & Lng("DAT00002") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                    mIsOk = False
                End If
            End If
        Else    'EKAdmin
            ' The admin database has the schema of data.dnk and is made from data.int the same way.
            If Not File.Exists(App.Path & "\NK_data.dnk") Then File.Copy(App.Path & "\data.int", App.Path & "\NK_data.dnk")
            Firebird.Database = App.Path & "\NK_data.dnk"
            Firebird.OpenSQLConnection("")
        End If
        ' False means an error message has already been shown; the admin branch never sets it.
        Return mIsOk
    End Function
    
    Public dt As DataTable = New DataTable
    Public SelectedIds(0) As String


    ''' <summary>
    ''' Deletes the files in the folder and, for each subfolder whose mFileSuck result is not
    ''' ".svn", the files in that subfolder and in its direct subfolders, then the folders
    ''' themselves. Only two levels are handled. On Error Resume Next makes any failing Kill or
    ''' Delete, such as a Kill that matches no file, continue with the next statement.
    ''' </summary>
    Public Sub ClearDirectory(ByVal mPathDirectory As String)

        Dim _subdirectoryEntries() As String
        Dim I As Integer
        Dim J As Integer
        Dim _ZDrojSubDirectory As String()

        On Error Resume Next
        Kill(mPathDirectory & "\*.*")

        _subdirectoryEntries = Directory.GetDirectories(mPathDirectory)

        For I = 0 To UBound(_subdirectoryEntries)
            If mFileSuck(_subdirectoryEntries(I)) <> ".svn" Then
                Kill(_subdirectoryEntries(I) & "\*.*")
                _ZDrojSubDirectory = System.IO.Directory.GetDirectories(_subdirectoryEntries(I))
                For J = 0 To UBound(_ZDrojSubDirectory)
                    Kill(_ZDrojSubDirectory(J) & "\*.*")
                    System.IO.Directory.Delete(_ZDrojSubDirectory(J))
                Next
                System.IO.Directory.Delete(_subdirectoryEntries(I))
            End If
        Next
        Err.Clear()
        On Error GoTo -1
    End Sub

    Public Sub mCopyRecipePackFromParam()
        Dim i As Integer
        ' The blank check skips the empty slot left when no .ecf argument was given.
        For i = 0 To UBound(RecipePackParam)
            If Trim(RecipePackParam(i)) <> "" Then
                ' Compares the New_recipes folder with what RemoveLastSeparator returns for the
                ' argument and its mFileSuck result, so a pack that is already in New_recipes is
                ' not copied onto itself.
                If (App.Path & "\New_recipes\") <> AuxiliaryFunction.RemoveLastSeparator(RecipePackParam(i), mFileSuck(RecipePackParam(i))) Then
                    ' Copies only an existing source, and never overwrites a pack of the same file
                    ' name already in New_recipes.
                    If File.Exists(RecipePackParam(i)) And Not File.Exists(App.Path & "\New_recipes\" & mFileSuck(RecipePackParam(i))) Then
                        File.Copy(RecipePackParam(i), App.Path & "\New_recipes\" & mFileSuck(RecipePackParam(i)))
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Dir returns the first .ecf match or "", so nothing happens unless New_recipes holds at least
    ''' one pack. If the user answers No, the packs stay in the folder for a later run.
    ''' </summary>
    Public Sub mAutoImport()
        If Dir(App.Path & "\New_recipes\*.ecf") <> "" Then
            If PaidUpdateRecipes() Then
                mCloseSplash()
                If MsgBox(Lng("IMR00142") & "." & vbCrLf & Lng("IMR00144") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
                    ' Sets rActualNet to 0 on every recipe row before the import dialog runs.
                    AuxiliaryFunction.ExecuteSQL("UPDATE Recipe SET rActualNet = 0", "")
                    ClearDirectory(App.Path & "\Temp\Tmp2")
                    ' Puts the import form straight on its final step with navigation disabled.
                    ' These values must be set before ShowDialog, which blocks until the form
                    ' closes.
                    With FImportPackageRecipes
                        .FStep0.Visible = False
                        .FStep1.Visible = False
                        .FStep2.Visible = False
                        .FStep3.Visible = False
                        .FStep4.Visible = True
                        .Back_Button.Enabled = False
                        .Next_Button.Enabled = False
                        .PictureBox3.Image = .PictureBox2.Image
                        .PictureBox4.Image = .PictureBox2.Image
                        .PictureBox5.Image = .PictureBox2.Image
                        .Label_InfoDownloading.Visible = True
                        .Label_InfoDownloading.Refresh()
                        .FStepItem.Text = "6"
                        .IsExternalRuning.Checked = True
                        .ShowDialog()
                    End With
                End If
            Else
                MsgBox(Lng("IMR00143") & "." & vbCrLf & vbCrLf & Lng("IMR00145") & ": " & WWWAddressEK, MsgBoxStyle.Information, Lng("GLO00015"))
                FActivate.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Three flags (indexes 0 to 2); CallendarTry sets only index 2.
    ''' </summary>
    Public mBackPicture(2) As Boolean


    ''' <summary>
    ''' Sets mBackPicture(2) when a calendar entry falls between today and today plus the
    ''' eRemindCallendar number of days (default "0", so today only), and puts that entry's date
    ''' text in mBackbroundLabel2Text. Example: a setting of 3 on day D matches D through D+3.
    ''' </summary>
    Public Sub CallendarTry()
        Dim startDate As Date
        Dim Recipe As String
        Dim mLabelTextCallendarRecipes As String
        mLabelTextCallendarRecipes = ""

        ' CInt throws if the stored setting is not numeric.
        startDate = DateAdd(DateInterval.Day, CInt(GlobalProcedurs.NactiNastaveni("eRemindCallendar", "0")), Now)
        ' With integer day values, "> today-1" and "< end+1" make both ends of the range
        ' inclusive, and the ascending sort puts the earliest date first.
        Recipe = Firebird.SelectSQL("SELECT rID FROM Callendar WHERE rDate > " & eDateToInteger(Now) - 1 & _
                    " AND rDate < " & eDateToInteger(startDate) + 1 & " ORDER BY rDate ASC")
        If Recipe <> "" Then
            mBackPicture(2) = True
            mLabelTextCallendarRecipes = eIntegerToDate(Firebird.SelectSQL("SELECT rDate FROM Callendar WHERE rID = " & Recipe))
            mBackbroundLabel2Text = mLabelTextCallendarRecipes
        Else
            ' When nothing matches, only the flag is cleared; the earlier label text stays in
            ' mBackbroundLabel2Text.
            mBackPicture(2) = False
        End If


    End Sub
    
    'templates:
    ' 0 - Best Recipes
    ' 1 - Best Recipes with Picture
    ' 2 - New Recipes
    ' 3 - Callendar of Recipes
    'LngTmp(App.Language):
    '0 - Best Recipes Title
    '1 - best Recipes with Picture Title
    '2 - New Recipes Title
    '3 - Callendar of Recipes Title
    Public PreviewHtml(6) As String                ' for html
    Public TemplatePreviewHtml(6) As String        ' for html
    Public OtherTemplatePreviewHtml(2) As String   ' for html
    Public CashLanguage(1) As String
    Public LngTmp(1, 1) As String
    Public LngTmp2(1, 1) As String
    Public LngTmp3(1, 1) As String
    ''' <summary>
    ''' Windows-1250 matches the charset that ShowVideo declares in its HTML header.
    ''' </summary>
    Public EncodeWin As Encoding = Encoding.GetEncoding("windows-1250")
    Public EncodeUTF8 As Encoding = Encoding.GetEncoding("UTF-8")

    ''' <summary>
    ''' Pairs a recipe pack name with its password; RecipePackPasword holds one such pair.
    ''' </summary>
    Structure PsswdPck
        Dim RecipePackName As String
        Dim Password As String
    End Structure

    Public LogText As String
    Public G_ShowImportPanel As Boolean

    Structure CallendaRecipesRow
        Dim DateText As String
        Dim Recipes As String
    End Structure

    ''' <summary>
    ''' A calendar view as a period label plus three separate arrays of rows, each row being a date
    ''' text and its recipes text.
    ''' </summary>
    Structure CallendarRecipes
        Dim Period As String
        Dim Row1() As CallendaRecipesRow
        Dim Row2() As CallendaRecipesRow
        Dim Row3() As CallendaRecipesRow
    End Structure

    ''' <summary>
    ''' Bundles sort order, filter texts, selected ID and target grid and label into one record, so
    ''' they can be kept together in mLastParameterLoadMainGrid.
    ''' </summary>
    Structure LastParameter
        Dim mOrder As String
        Dim mWhere As String
        Dim mWhereText As String
        Dim mWhereDeniedIngredients As String
        Dim mSelectedID As String
        Dim mGrid As DataGridView
        Dim mInfoPanel2 As Label
    End Structure

    Public mLastParameterLoadMainGrid As LastParameter
    Public mEnableForm As Boolean = False

    Public mpErrorRecipes As Integer = 0
    Public mpOkRecipes As Integer = 0
    Public mpChangeRecipes As Integer = 0
    Public mpNoChangeRecipes As Integer = 0
    Public mpErrorPasswordRecipes As Integer = 0
    Public mpErrorNoAccessPackRecipes As Integer = 0
    Public mpErrorPackRecipe As Integer = 0

    Public mpDuplicityRecipes As Integer = 0
    Public mpDuplicityPack As Integer = 0

    Public Const DefaultGridWidthCollums As Integer = 80

    Public Const EKEmailAddress As String = "info@recipes-web.example"
    Public Const WWWAddress As String = "http://www.recipes-web.example"
    Public Const WWWAddressEK As String = "http://www.recipes-web.example/app"
    Public Const WWWAddressECB As String = "http://www.recipes-app.example"
    Public Const FileWithNewVersion As String = "ecb_898522RWUF11ver.php?id=adxihtfgd"
    Public Const FileWithRecipesPacks As String = "ek_815D3WN9F0Q.php"

    Structure FieldHeader
        Dim Name As String
        Dim Type As Integer
    End Structure
    Structure ShoppingList
        Dim Name As String
        Dim Row() As ShoppingListRow
    End Structure

    Structure ShoppingListRow
        Dim Quantity As String
        Dim Unit As String
        Dim Caption As String
        Dim Recipe_ID As String
        Dim Ingredient_ID As String
    End Structure

    Structure CFGExport
        Dim MultipleRow As Boolean
        Dim NewRow As Boolean
        Dim Name As String
        Dim Extension As String
        Dim NoDiacriticalSubject As Boolean
        Dim NoDiacriticalFileName As Boolean
    End Structure

    Structure Ingredients
        Dim id As String
        Dim IsTitle As Boolean
        Dim Picture As String
        Dim Quantity As String
        Dim Unit As String
        Dim Text As String
        Dim IsConvert As Boolean
    End Structure

    Structure Recipe
        Dim Id As String
        Dim Category As String
        Dim SubCategory As String
        Dim Name As String
        Dim Time As Integer
        Dim Difficulty As Integer
        Dim IsCheck As Boolean
        Dim Rating As Integer
        Dim Status As Integer
        Dim Owner As String
        Dim Country As String
        Dim IsBIO As Boolean
        Dim BodyCount As Integer
        Dim Unit As String
        Dim IsVerifing As Boolean
        Dim Picture As String
        Dim IsSending As Boolean
        Dim IsErrorSending As Boolean
        Dim Note As String
        Dim IsNoConversion As Boolean
        Dim Favourite As Boolean
        Dim Date_ As String
        Dim Author As String
        Dim WWW As String
        Dim PictureAuthor As String
        Dim IsErrorRecipe As Boolean
        Dim IsOnlineRecipe As Boolean
        Dim IsActualNet As Boolean
        Dim UserItem1 As String
        Dim UserItem2 As String
        Dim UserItem3 As String
        Dim SearchText As String
        Dim Pack As String
        Dim Language As String
        Dim Procedure As String
        Dim Video As String
        Dim Ingredients_() As Ingredients
    End Structure

    ''' <summary>
    ''' Wraps the given fragment, inserted as raw markup, in an HTML 4.01 page with zero margins and
    ''' a windows-1250 charset, and shows it through DocumentText. Empty or whitespace input
    ''' navigates to about:blank instead, which clears any video shown before.
    ''' </summary>
    Public Sub ShowVideo(ByVal mWebBrowser As WebBrowser, ByVal mHtmlVideo As String)
        Dim TmpHtml As String
        If Trim(mHtmlVideo) <> "" Then
            TmpHtml = "<!DOCTYPE HTML PUBLIC " & Chr(34) & "-//W3C//DTD HTML 4.01 Transitional//EN" & Chr(34) & ">" & vbCrLf & _
                "<html><head>" & vbCrLf & _
                "<meta http-equiv=" & Chr(34) & "content-type" & Chr(34) & " content=" & Chr(34) & "text/html; charset=windows-1250" & Chr(34) & ">" & vbCrLf & _
                "<title></title></head><body topmargin=" & Chr(34) & "0" & Chr(34) & " leftmargin=" & Chr(34) & "0" & Chr(34) & ">"
            TmpHtml &= vbCrLf & mHtmlVideo & vbCrLf
            TmpHtml &= "</body></html>"
            mWebBrowser.DocumentText = TmpHtml
        Else
            mWebBrowser.Navigate("about:blank")
        End If

    End Sub

    Public RecipePackPasword As PsswdPck

End Module

Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms

''' <summary>
''' Webová záložka hlavního okna: adresní řádek, oblíbené stránky a import receptu ze stránky.
''' </summary>
Public Class WebTests
    Implements IDisposable

    ''' <summary>
    ''' Pod Mono prohlížeč nic nenačte ani si adresu nezapamatuje; tento záznamník na místě jeho
    ''' jádra (Mono.WebBrowser) zapíše adresy, které program prohlížeči předá.
    ''' </summary>
    Private Class Navigations
        Inherits RealProxy
        ''' <summary>
        ''' Shared with each nested proxy returned for the Navigation property, so every Go call
        ''' lands in this one list.
        ''' </summary>
        Public Urls As New List(Of String)

        ''' <summary>
        ''' Swaps the browser's host object for this proxy, so every later call the WebBrowser makes
        ''' on it goes through Invoke.
        ''' </summary>
        Public Sub New(ByVal mBrowser As WebBrowser)
            MyBase.New(HostField.FieldType)
            HostField.SetValue(mBrowser, GetTransparentProxy())
        End Sub

        ''' <summary>
        ''' Used for the nested Navigation proxy; it leaves the browser's field alone and reuses the
        ''' outer list.
        ''' </summary>
        Private Sub New(ByVal mType As Type, ByVal mUrls As List(Of String))
            MyBase.New(mType)
            Urls = mUrls
        End Sub

        ''' <summary>
        ''' The private webHost field of WebBrowserBase, looked up by name; its declared type is the
        ''' type the proxy poses as.
        ''' </summary>
        Private Shared ReadOnly Property HostField As FieldInfo
            Get
                Return GetType(WebBrowserBase).GetField("webHost", BindingFlags.NonPublic Or BindingFlags.Instance)
            End Get
        End Property

        ''' <summary>
        ''' Answers every intercepted call with a default result: a new zero value for a value-type
        ''' return, Nothing otherwise.
        ''' </summary>
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim m = DirectCast(msg, IMethodCallMessage)
            Dim mReturn = DirectCast(m.MethodBase, MethodInfo).ReturnType
            ' Void counts as a value type, so it is excluded before Activator.CreateInstance,
            ' which cannot create it.
            Dim r As Object = If(mReturn.IsValueType And mReturn IsNot GetType(Void), Activator.CreateInstance(mReturn), Nothing)
            ' The browser reaches navigation through this property, so it gets another recorder
            ' whose Go calls are logged in the same list.
            If m.MethodName = "get_Navigation" Then r = New Navigations(mReturn, Urls).GetTransparentProxy()
            ' The first argument of Go is the address handed to the browser.
            If m.MethodName = "Go" Then Urls.Add(CStr(m.Args(0)))
            Return New ReturnMessage(r, Nothing, 0, m.LogicalCallContext, m)
        End Function
    End Class

    ''' <summary>
    ''' Calls the protected On-method whose one parameter matches the argument's type, raising the
    ''' event as a user action would.
    ''' </summary>
    Private Shared Sub Raise(ByVal mObject As Object, ByVal mMethod As String, ByVal e As EventArgs)
        mObject.GetType().GetMethod(mMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(mObject, {e})
    End Sub

    ''' <summary>
    ''' Kept in a field so Dispose can stop it; Mono keeps WinForms timers per thread, so a running
    ''' one would fire during a later test.
    ''' </summary>
    Private mTimer As Timer

    ''' <summary>Na každé okno, které kód otevře, zavolá mAction; vrací jejich typy.</summary>
    Private Function OnDialogs(ByVal mAction As Action(Of Form)) As List(Of String)
        Dim mOpened As New List(Of String)
        ' Each form is handled once, even when it stays open across several ticks.
        Dim mSeen As New List(Of Form)
        mTimer = New Timer With {.Interval = 10}
        AddHandler mTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        ' The test's own main window is skipped; every other
                                        ' visible window counts, modal or not.
                                        If f.Visible And Not mSeen.Contains(f) And Not TypeOf f Is FMain Then
                                            mSeen.Add(f)
                                            mOpened.Add(f.GetType().Name)
                                            ' Mimo Tick, aby časovač zavřel i okna otevřená z mAction.
                                            f.BeginInvoke(mAction, f)
                                        End If
                                    Next
                                End Sub
        mTimer.Start()
        Return mOpened
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If mTimer IsNot Nothing Then mTimer.Stop()
    End Sub

    <Fact>
    Public Sub AdresniRadek_RtfAdresaAHledani()
        Main.App.Language = "czech"
        Dim f As New FMain
        ' Installed before any navigation, so mBrowser.Urls lists every address handed to the
        ' browser.
        Dim mBrowser As New Navigations(f.FHtmW)
        Dim mRtf = Path.Combine(Path.GetTempPath(), "eKucharka.WebTests.RTF")
        File.WriteAllText(mRtf, "{\rtf1\ansi Svickova}")

        ' A path ending in .RTF is loaded into RTFBox and not passed to the browser, as the
        ' two-entry Urls list below shows.
        f.mNavigateDocument(mRtf)
        Assert.Equal("Svickova", f.RTFBox.Text)
        f.mNavigateDocument("www.recepty.cz")
        f.mNavigateDocument("kuřecí polévka")
        ' A bare host is passed unchanged; text with a space becomes a Google search, each
        ' non-ASCII letter as its UTF-8 bytes (ř as %c5%99) and the space as +.
        Assert.Equal({"www.recepty.cz", "http://www.google.cz/search?num=100&hl=cs&q=ku%c5%99ec%c3%ad+pol%c3%a9vka&lr=lang_cs"}, mBrowser.Urls.ToArray())
        File.Delete(mRtf)
    End Sub

    <Fact>
    Public Sub OblibeneStranky_PridaniAOtevreniZMenu()
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        Dim f As New FMain
        Dim mBrowser As New Navigations(f.FHtmW)
        f.FMWAdres.Text = "http://www.recepty.cz/polevky"
        OnDialogs(Sub(d)
                      ' Only the favourite editor is filled in and confirmed; any other window is
                      ' closed.
                      If Not TypeOf d Is FEditFavourite Then d.Close() : Exit Sub
                      DirectCast(d, FEditFavourite).Text_Name.Text = "Polévky"
                      DirectCast(d, FEditFavourite).OK_Button.PerformClick()
                  End Sub)

        Raise(f.PictureBox38, "OnClick", EventArgs.Empty)
        Dim mItem = f.FMenuFavourite.Items.Cast(Of ToolStripItem).Single(Function(i) i.Text = "Polévky")
        ' Cleared so the assertions show that choosing the favourite writes the address back into
        ' the box.
        f.FMWAdres.Text = ""
        Raise(f.FMenuFavourite, "OnItemClicked", New ToolStripItemClickedEventArgs(mItem))
        Assert.Equal({"http://www.recepty.cz/polevky"}, mBrowser.Urls.ToArray())
        Assert.Equal("http://www.recepty.cz/polevky", f.FMWAdres.Text)
        Assert.Equal(1, f.FTabsMain.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Pole importu vyplněná jako tlačítky panelu (Název, Suroviny, Postup, Doba přípravy, Množství,
    ''' adresa stránky) a kategorie zvolená v panelu.
    ''' </summary>
    Private Function NewImport() As FMain
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        GetSettingsApp()
        Dim f As New FMain
        ' The tests read the category back from CashRecipeImportHtml after this selection instead
        ' of assuming a number.
        NacteniKategorie(f.FTCategory, False)
        f.FTCategory.SelectedIndex = 1
        CashRecipeImportHtml.Name = "Svíčková"
        ' Each line becomes one ingredient; the saved captions lose amount and unit even when the
        ' amount is mid-line, so vejce 2 velká čerstvá is stored as vejce velká čerstvá.
        CashRecipeImportHtml.Ingredients_ = eReformatIngredients("500 g hovězí" & vbCrLf & "2 ks mrkev" & vbCrLf & "vejce 2 velká čerstvá", CashRecipeImportHtml.Ingredients_)
        CashRecipeImportHtml.Procedure = "Maso opečeme."
        CashRecipeImportHtml.Time = 90
        CashRecipeImportHtml.BodyCount = 4
        CashRecipeImportHtml.WWW = "http://www.recepty.cz/svickova"
        Return f
    End Function

    Private Sub AssertSaved(ByVal mCategory As String)
        ' The array is indexed by column, then row; only row 0, the saved recipe, is checked, and
        ' its rID in column 6 links the ingredients.
        Dim r = Firebird.SelectSQLArrayExpanded("SELECT rName, rCategory_ID, rProcedure, rTime, rBodyCount, rWww, rID FROM Recipe")
        Assert.Equal({"Svíčková", mCategory, "Maso opečeme.", "90", "4", "http://www.recepty.cz/svickova"}, {r(0, 0), r(1, 0), r(2, 0), r(3, 0), r(4, 0), r(5, 0)})
        ' ORDER BY rList keeps the ingredients in the order they were entered.
        Assert.Equal({"hovězí", "mrkev", "vejce velká čerstvá"}, SelectSQLArray("SELECT rCaption FROM Ingredients WHERE rRecipe_ID = '" & r(6, 0) & "' ORDER BY rList"))
        ' Po uložení je import vyprázdněný (FEditRecipe volá ClearRecipeImportFMain).
        Assert.Null(CashRecipeImportHtml.Name)
    End Sub

    <Fact>
    Public Sub ImportZeStranky_OkOtevreFEditRecipeAUlozi()
        Dim f = NewImport()
        Dim mCategory = CashRecipeImportHtml.Category
        Dim mShown As String = ""
        Dim mOpened = OnDialogs(Sub(d)
                                    ' Reads what the editor shows, confirms it with OK, and closes
                                    ' it if OK left it open, so the test never hangs on the
                                    ' window.
                                    If Not TypeOf d Is FEditRecipe Then d.Close() : Exit Sub
                                    Dim e = DirectCast(d, FEditRecipe)
                                    mShown = e.FTName.Text & "|" & e.FTCategory.Text & "|" & e.FTextProcedures.Text & "|" & e.FTTime.Value & "|" & e.FTBodyCount.Value & "|" & e.FTWww.Text
                                    e.FBOK.PerformClick()
                                    If e.Visible Then e.Close()
                                End Sub)

        ' OK on the import panel opens FEditRecipe filled from the import; the recipe is saved
        ' when that editor's OK is pressed.
        Raise(f.FBOK, "OnClick", EventArgs.Empty)
        Assert.Equal({"FEditRecipe"}, mOpened.ToArray())
        ' The editor shows the category by name, so the stored ID is turned into text through
        ' eIDToCategory.
        Assert.Equal("Svíčková|" & eIDToCategory(CInt(mCategory)) & "|Maso opečeme.|90|4|http://www.recepty.cz/svickova", mShown)
        AssertSaved(mCategory)
    End Sub

    <Fact>
    Public Sub ImportZeStranky_UlozitUloziHned()
        Dim f = NewImport()
        Dim mCategory = CashRecipeImportHtml.Category
        ' Any window that appears is closed straight away; the save button stores the recipe
        ' without the editor.
        OnDialogs(Sub(d) d.Close())

        Raise(f.Button_save, "OnClick", EventArgs.Empty)
        AssertSaved(mCategory)
    End Sub

End Class

Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

''' <summary>
''' Each test opens windows and drives them through a WinForms timer whose ticks run inside the
''' message loops those windows start; xUnit makes a new instance for every test, so each test gets
''' its own timer and handlers.
''' </summary>
Public Class ToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Ticks every 50 ms, but only while the test thread pumps messages, that is during a
    ''' ShowDialog or another message loop started by the code under test.
    ''' </summary>
    Private mTimer As New Timer With {.Interval = 50}

    ''' <summary>
    ''' Disposing the timer stops it, so its handlers cannot fire during a later test on the same
    ''' thread.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

    ''' <summary>Closes each modal window the code opens, as the user would, and notes its type.</summary>
    Private Function CloseDialogs() As List(Of String)
        ' Filled from the tick handler while the tested code is still running; the caller reads it
        ' only after its own action has returned.
        Dim mOpened As New List(Of String)
        ' Each call adds one more handler to the same timer and none is ever removed, so a test
        ' calls this once.
        AddHandler mTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        ' Only forms shown with ShowDialog are Modal; closing one
                                        ' ends its ShowDialog so the code that opened it carries
                                        ' on. Names are recorded in the order the windows are
                                        ' closed.
                                        If f.Modal Then mOpened.Add(f.GetType().Name) : f.Close()
                                    Next
                                End Sub
        mTimer.Start()
        Return mOpened
    End Function

    <Fact>
    Public Sub NastrojeOdkazy_OteviraJejichOkna()
        TestDb.NewDatabase()
        App.Language = "czech"
        InitializeLanguage("czech", 0)
        Dim f As New FMain
        Dim mOpened = CloseDialogs()
        ' Links are read from the tools.htm next to the test binaries, so every ekucharkasite:
        ' link in that page is exercised.
        Dim mTools = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Html", "tools.htm"))
        ' OnNavigating is protected; invoking it raises the Navigating event directly, without the
        ' browser loading anything.
        Dim onNavigating = GetType(WebBrowser).GetMethod("OnNavigating", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each m As Match In Regex.Matches(mTools, "ekucharkasite:\w+")
            Dim ev As New WebBrowserNavigatingEventArgs(New Uri(m.Value), "")
            onNavigating.Invoke(f.FFTools, {ev})
            ' The program's handler must cancel each custom link so the browser does not try to
            ' load it.
            Assert.True(ev.Cancel)
        Next
        ' The expected order is the order in which the modal windows were closed; a link that
        ' opens no modal window adds nothing.
        Assert.Equal({"FSettings", "FImportPackageRecipes", "FBMI", "FAlcoholTest", "FShoppingList", "FEcka"}, mOpened.ToArray())
        Assert.Contains("<html", LCase(PreviewHtml(1)))
    End Sub

    <Fact>
    Public Sub Ecka_ZeSouboru_FiltrujeKodemASlovemNazvu()
        TestDb.NewDatabase()
        App.Language = "czech"
        InitializeLanguage("czech", 0)
        Dim f As New FMain
        Dim mCount As Integer
        Dim mShown As New List(Of String)
        AddHandler mTimer.Tick, Sub()
                                    ' Only visible FEcka windows are handled; setting the filter
                                    ' text is expected to refilter List_Ecka at once, so the items
                                    ' are read right after each assignment.
                                    For Each e In Application.OpenForms.OfType(Of FEcka).Where(Function(x) x.Visible).ToArray()
                                        mCount = e.List_Ecka.Items.Count
                                        ' E330 filters by code and should leave that one line;
                                        ' kyselina filters by a word of the name, matching
                                        ' Kyselina octová despite the capital K, and must drop
                                        ' names such as Dusitan.
                                        For Each mFilter In {"E330", "kyselina"}
                                            e.Text_Filter.Text = mFilter
                                            mShown.Add(String.Join("|", e.List_Ecka.Items.Cast(Of String)))
                                        Next
                                        e.Close()
                                    Next
                                End Sub
        mTimer.Start()
        Dim onNavigating = GetType(WebBrowser).GetMethod("OnNavigating", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' The assertions below read values set in the tick, so they hold only if the E-number
        ' window was handled and closed during this call.
        onNavigating.Invoke(f.FFTools, {New WebBrowserNavigatingEventArgs(New Uri("ekucharkasite:openecka"), "")})
        ' More than 300 lines shows the whole list from Ecka.txt was loaded before any filter.
        Assert.True(mCount > 300)
        Assert.Equal("E330" & vbTab & "Kyselina citronová", mShown(0))
        Assert.Contains("E260" & vbTab & "Kyselina octová|", mShown(1))
        Assert.DoesNotContain("Dusitan", mShown(1))
    End Sub

    <Fact>
    Public Sub BMI_ZeZadanychHodnot_APrazdnyVstupOdmitne()
        Dim f As New FBMI
        f.Text_PohlaviM.Checked = True
        ' Worked check: 70 / (1.8 × 1.8) = 21.60, shown as 21.6; the expected texts use CStr so
        ' their decimal separator follows the thread's current culture.
        f.Text_Vyska.Value = 180
        f.Text_Hmotnost.Value = 70
        Assert.Equal(CStr(21.6), f.Label_BMIIndex.Text)
        Assert.Equal(CStr(64.8) & " - " & CStr(80.7) & " kg", f.Label_Vaha.Text)
        ' A weight of zero gives no index and the label shows four dots instead of a number.
        f.Text_Hmotnost.Value = 0
        Assert.Equal("....", f.Label_BMIIndex.Text)
    End Sub

    <Fact>
    Public Sub AlkoholTest_ZeZadanychHodnot()
        Dim f As New FAlcoholTest
        ' SelectedIndex 1 needs at least two items, so placeholder entries are added to the empty
        ' list.
        f.Text_TypMetabolismu.Items.AddRange({"a", "b", "c"})
        f.Text_TypMetabolismu.SelectedIndex = 1
        f.Text_PohlaviM.Checked = True
        f.Text_Hmotnost.Value = 80
        f.Text_Procenta.Value = 4
        f.Text_MnozstviNapoje.Value = 5
        Assert.Equal(CStr(0.2941), f.Label_AlkoholuKrvi.Text)
        Assert.Equal(CStr(1.96), f.Label_PocetHodin.Text)
    End Sub

    <Fact>
    Public Sub PrevodJednotek_MeziDvemaJednotkami()
        TestDb.NewDatabase()
        Dim f As New FConvertUnit
        ' The starting unit is set before Show, the target unit and amount after it; 2 l is 20 dl,
        ' since a litre is ten decilitres.
        f.FTUnit_initialize.Text = "l"
        f.Show()
        f.FTUnit_Event.Text = "dl"
        f.FTQuantity.Text = "2"
        Assert.Equal("20", f.FTQuantity_Event.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub PrepocetPorci_ZeCtyrNaDve()
        Dim r As New Recipe With {.BodyCount = 4}
        r.Ingredients_ = {New Ingredients With {.Quantity = "500"}, New Ingredients With {.Quantity = "špetka"}}
        ' Halving 4 portions to 2: 500 × 2 / 4 = 250, while a quantity that is not a number, such
        ' as špetka, is kept as it is.
        ConvertRecipe(r, 2)
        Assert.Equal("250", r.Ingredients_(0).Quantity)
        Assert.Equal("špetka", r.Ingredients_(1).Quantity)
        Assert.Equal(2, r.BodyCount)

        ' A recipe with more portions than the dialog's box holds (1 to 100) gets the message.
        TestDb.NewDatabase()
        ' 120 portions is outside the 1 to 100 range, so the click is expected to show a message
        ' box, whose form type is MessageBoxForm.
        CashRecipeHtml = New Recipe With {.BodyCount = 120}
        Dim mOpened = CloseDialogs()
        ' Control.OnClick is protected; invoking it raises Click as a user click would.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New FMain().ButtonTool_ConvertBody, {EventArgs.Empty})
        Assert.Contains("MessageBoxForm", mOpened)
    End Sub

    <Fact>
    Public Sub CelyRecept_OteviraNahledZeSablony()
        TestDb.NewDatabase()
        AuxiliaryFunction.ExecuteSQL("INSERT INTO Recipe (rID, rName, rProcedure, rBodyCount) VALUES ('R1', 'Bramboračka', 'Uvařit.', 4)")
        App.Language = "czech"
        GetSettingsApp()
        CashRecipeHtml = New Recipe
        Dim f As New FMain
        ' Column 0 holds the ID R1 of the inserted recipe and column 3 its name; setting
        ' CurrentCell makes it the selected recipe.
        f.FGrid.Rows.Add("R1", False, "", "Bramboračka")
        f.FGrid.CurrentCell = f.FGrid.Rows(0).Cells(3)
        Dim mOpened = CloseDialogs()
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.ButtonTool_FullView, {EventArgs.Empty})
        Assert.Equal({"FView"}, mOpened.ToArray())
        ' The letter č appears as its numeric character reference &#269; in the generated page.
        Assert.Contains("<h1>Brambora&#269;ka</h1>", PreviewHtml(2))
        ' The larger-text button rebuilds the page with the next size.
        Assert.Contains("<font size=""2"">", PreviewHtml(2))
        ' The button is taken from the default FView instance in My.Forms.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(eKucharka.My.MyProject.Forms.FView.ButtonTool_Large, {EventArgs.Empty})
        Assert.Contains("<font size=""3"">", PreviewHtml(2))
    End Sub

End Class

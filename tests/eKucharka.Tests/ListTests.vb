Imports System.Reflection
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The recipe list of the main window (tab 0): tree, filters, search, grid and preview, over five
''' recipes inserted into a database made from the shipped schema.
''' </summary>
Public Class ListTests

    ''' <summary>
    ''' Written both into Main.App.Ekucharka_ID and into R2's rOwner_ID, so R2 is the one recipe
    ''' owned by this installation, which the Self filter is expected to pick out.
    ''' </summary>
    Private Const EKID As String = "EK-TEST-0001"
    ''' <summary>
    ''' The four recipes that are not error recipes, in the name order set by DefaultRazeni; R4 is
    ''' absent because it has rIsErrorRecipe = 1.
    ''' </summary>
    Private Const ALL As String = "Bramborová polévka, Palačinky, Vařené brambory, Zeleninový salát"

    Private Sub Insert(ByVal mTable As String, ByVal mColumns As String, ByVal ParamArray mValues() As Object)
        Assert.True(Firebird.OpenSQLConnection(""))
        Dim mNames = Enumerable.Range(0, mValues.Length).Select(Function(i) "@p" & i).ToArray()
        Using c As New FbCommand("INSERT INTO " & mTable & " (" & mColumns & ") VALUES (" & String.Join(",", mNames) & ")", Firebird.myConnection)
            For i = 0 To mValues.Length - 1
                c.Parameters.AddWithValue(mNames(i), mValues(i))
            Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' R1 and R2 in subcategories 2 and 3 of category 1, R3 and R5 in category 18, R4 an error
    ''' recipe; R5 has user item 1 (Vegan under Bez masa), R2 user item 2 (Rychlé). Returns the
    ''' default FMain instance (FSearch writes into it, LoadMainGrid reads its grid style) with the
    ''' tree built.
    ''' </summary>
    Private Function NewList() As FMain
        Main.App = New SetingsEK
        Main.KucharkaNotReady = False
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        With Main.App
            .DefaultRazeni = "A.rName" : .DefaultRazeniSmer = "ASC"
            .Ekucharka_ID = EKID
            .NovyReceptMaxDni = 10
            .UserFieldDefVisible1 = True : .UserFieldDefName1 = "Dieta"
            .UserFieldDefVisible2 = True : .UserFieldDefName2 = "Příprava"
            .ShowAllRecipes = True
            .MainGridHeight = 19
            .GridWidthCollums = New Integer(9) {}
        End With
        ' R2, R3 and R5 are dated 30 days back, beyond NovyReceptMaxDni = 10, so R1 is the only
        ' recipe expected under the New node (R4, also dated today, is an error recipe).
        Dim mToday = eDateToInteger(Now)
        Const C As String = "rID, rName, rCategory_ID, rSubCategory_ID, rRating, rTime, rDifficulty, rFavourite, rVerifing, rCheck, rIsBio, rActualNet, rIsErrorRecipe, rOwner_ID, rPicture, rDate, rUserItem1_ID, rUserItem2_ID, rSearchText"
        ' Values follow C by position; for R1 that is category 2, subcategory 1, rating 5, time
        ' 30, difficulty 1, favourite, verified and bio set, and the only picture.
        Insert("Recipe", C, "R1", "Bramborová polévka", 2, 1, 5, 30, 1, 1, 1, 0, 1, 0, 0, Nothing, "r1.jpg", mToday, 0, 0, "brambory cibule sůl")
        ' R2 alone has rCheck = 1, rActualNet = 1, owner EKID and rUserItem2_ID = 3; the
        ' LastImport node and the Check and Self filters below expect exactly this recipe.
        Insert("Recipe", C, "R2", "Vařené brambory", 3, 0, 3, 90, 2, 0, 0, 1, 0, 1, 0, EKID, Nothing, mToday - 30, 0, 3, "brambory sůl máslo")
        Insert("Recipe", C, "R3", "Palačinky", 18, 0, 0, 150, 3, 0, 0, 0, 0, 0, 0, Nothing, Nothing, mToday - 30, 0, 0, "mouka mléko cukr")
        Insert("Recipe", C, "R4", "Chybný recept", 18, 0, 0, 0, 0, 0, 0, 0, 0, 0, 1, Nothing, Nothing, mToday, 0, 0, Nothing)
        Insert("Recipe", C, "R5", "Zeleninový salát", 18, 0, 4, 10, 1, 0, 0, 0, 0, 0, 0, Nothing, Nothing, mToday - 30, 2, 0, "okurka rajče")
        Dim n = 0
        ' Each entry is recipe ID and ingredient caption split at the bar; n numbers the rows I1
        ' to I11.
        For Each r In {"R1|brambory", "R1|cibule", "R1|sůl", "R2|brambory", "R2|máslo", "R2|sůl", "R3|mouka", "R3|mléko", "R3|cukr", "R5|okurka", "R5|rajče"}
            n += 1
            Insert("Ingredients", "rID, rRecipe_ID, rCaption", "I" & n, r.Split("|"c)(0), r.Split("|"c)(1))
        Next
        ' Item 2 (Vegan) has parent 1, so R5, stored with rUserItem1_ID = 2, is expected under
        ' both UserFields1_1 and UserFields1_2; item 3 belongs to the second user field.
        Insert("UserFields", "rID, rName, rParent_ID, rUserDefItem, rPositions", 1, "Bez masa", 0, 1, 1)
        Insert("UserFields", "rID, rName, rParent_ID, rUserDefItem, rPositions", 2, "Vegan", 1, 1, 1)
        Insert("UserFields", "rID, rName, rParent_ID, rUserDefItem, rPositions", 3, "Rychlé", 0, 2, 1)

        ' My.Forms.FMain: a new default instance for each test.
        Dim mForms = GetType(FMain).Assembly.GetType("eKucharka.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim p = mForms.GetType().GetProperty("FMain")
        ' Setting the default-instance property to Nothing and reading it back makes My.Forms
        ' create a fresh FMain, so no window state carries over from an earlier test.
        p.SetValue(mForms, Nothing)
        Dim f As FMain = p.GetValue(mForms)
        ' AfterSelect and the grid's events come from the native controls.
        For Each mControl As Control In {f.FStrom, f.FGrid, f.FTabsMain}
            Dim h = mControl.Handle
        Next
        LoadingTreeCategory(f.FStrom)
        NacteniStyluGridu(f.FSGridStyle)
        Return f
    End Function

    Private Function Names(ByVal f As FMain) As String
        Return String.Join(", ", f.FGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(3).Value)))
    End Function

    ''' <summary>The check column (rCheck) of each row.</summary>
    Private Function Marked(ByVal f As FMain) As Boolean()
        Return f.FGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CBool(r.Cells(1).Value)).ToArray()
    End Function

    Private Function Node(ByVal f As FMain, ByVal mKey As String) As String
        ' Find searches every level and the first match is taken; an unknown key gives an empty
        ' array and indexing it throws, failing the test.
        f.FStrom.SelectedNode = f.FStrom.Nodes.Find(mKey, True)(0)
        Return Names(f)
    End Function

    ''' <summary>Calls a control's protected On... method, as the control does for a user's action.</summary>
    Private Sub Raise(ByVal mControl As Object, ByVal mMethod As String, ByVal e As Object)
        ' The method is looked up among non-public instance methods by name and by e's runtime
        ' type; if none matches, GetMethod returns Nothing and the call throws a
        ' NullReferenceException.
        mControl.GetType().GetMethod(mMethod, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(mControl, {e})
    End Sub

    ''' <summary>Runs mOpen; once the modal window it opens shows, fills it as the user would and confirms it.</summary>
    Private Sub WithDialog(ByVal mOpen As Action, ByVal mFill As Action(Of Form))
        ' Polling is needed because mOpen does not return until the modal window closes; the Tick
        ' runs inside that window's message loop.
        Using mTimer As New Timer With {.Interval = 50}
            AddHandler mTimer.Tick, Sub()
                                        ' OpenForms is copied since mFill may close forms; the
                                        ' timer stops before mFill so a dialog is filled once, and
                                        ' mFill must close or confirm it or mOpen never returns.
                                        For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                            If d.Modal Then mTimer.Stop() : mFill(d)
                                        Next
                                    End Sub
            mTimer.Start()
            mOpen()
        End Using
    End Sub

    <Fact>
    Public Sub Strom_KazdyDruhUzluUkazeSveRecepty()
        Dim f = NewList()
        ' Only R2 has rRating = 3, so the LastSearch node is expected to list Vařené brambory.
        Main.App.QuickOmezeni1 = "A.rRating = 3"
        ' Worked from the rows: Time2 holds R1 (30 min) and R5 (10 min), Time6 holds R3 (150 min),
        ' and R2 (90 min) falls in neither.
        Dim mExpected As New Dictionary(Of String, String) From {
            {"Category0", ALL}, {"Category1", "Bramborová polévka, Vařené brambory"}, {"Category2", "Bramborová polévka"},
            {"Category18", "Palačinky, Zeleninový salát"}, {"Rating5", "Bramborová polévka"}, {"Time2", "Bramborová polévka, Zeleninový salát"},
            {"Time6", "Palačinky"}, {"Difficulty2", "Vařené brambory"}, {"Favorite", "Bramborová polévka"}, {"New", "Bramborová polévka"},
            {"LastImport", "Vařené brambory"}, {"LastSearch", "Vařené brambory"}, {"ErrorRecipe", "Chybný recept"},
            {"UserFields1_1", "Zeleninový salát"}, {"UserFields1_2", "Zeleninový salát"}, {"UserFields2_3", "Vařené brambory"}}
        For Each k In mExpected.Keys
            Assert.Equal(k & ": " & mExpected(k), k & ": " & Node(f, k))
        Next

        ' A recipe with no category stops the list with a message, and the flag that holds back the grid's events is cleared.
        Insert("Recipe", "rID, rName, rCategory_ID", "R6", "Bez kategorie", Nothing)
        Dim mTitle As String = Nothing
        WithDialog(Sub() Node(f, "Category0"), Sub(d)
                                                    mTitle = d.Text
                                                    d.Close()
                                                End Sub)
        Assert.Equal(CStr(Lng("ERR00011")), mTitle)
        Assert.False(Main.NoAutoChange)
    End Sub

    <Fact>
    Public Sub Filtry_ZuziVybranyUzel()
        Dim f = NewList()
        Assert.Equal(ALL, Node(f, "Category0"))
        ' Each filter is compared with the one recipe expected (R1 is the only verified, bio and
        ' pictured one, R2 the only checked and own one), then unchecked, which must restore the
        ' full list.
        For Each c In {New KeyValuePair(Of CheckBox, String)(f.FCVerifing, "Bramborová polévka"), New KeyValuePair(Of CheckBox, String)(f.FCCheck, "Vařené brambory"),
                       New KeyValuePair(Of CheckBox, String)(f.FCIsBio, "Bramborová polévka"), New KeyValuePair(Of CheckBox, String)(f.FCSelf, "Vařené brambory"),
                       New KeyValuePair(Of CheckBox, String)(f.FCIsPicture, "Bramborová polévka")}
            c.Key.Checked = True
            Assert.Equal(c.Key.Text & ": " & c.Value, c.Key.Text & ": " & Names(f))
            c.Key.Checked = False
            Assert.Equal(ALL, Names(f))
        Next
        ' The subcategory list must be filled before an index can be chosen; R1 is the only recipe
        ' with a subcategory.
        NacteniSubKategorie(f.FTHledejSubCategory)
        f.FTHledejSubCategory.SelectedIndex = 1
        Assert.Equal("Bramborová polévka", Names(f))
    End Sub

    <Fact>
    Public Sub Hledani_SlovoFrazeAVyloucenaSlova()
        Dim f = NewList()
        Node(f, "Category0")
        f.FTHledejText.Text = "brambory"
        Raise(f.FTHledejText, "OnKeyUp", New KeyEventArgs(Keys.Enter))
        Assert.Equal("Bramborová polévka, Vařené brambory", Names(f))
        Assert.Equal("A.rIsErrorRecipe=0", Main.App.DefaultOmezeni)
        ' Each case is search text and expected list: a quoted phrase, a word with an excluded
        ' word (R2 holds máslo, so only R1 remains), and two words with two spaces between, which
        ' only R2 contains both of; the box must keep the text unchanged.
        For Each s In {"""Vařené brambory""|Vařené brambory", "sůl -máslo|Bramborová polévka", "sůl  máslo|Vařené brambory"}
            f.FTHledejText.Text = s.Split("|"c)(0)
            Raise(f.FBHledej, "OnClick", EventArgs.Empty)
            Assert.Equal(s, f.FTHledejText.Text & "|" & Names(f))
        Next
    End Sub

    <Fact>
    Public Sub ZakazaneSuroviny_OdkazFiltrANastaveni()
        Dim f = NewList()
        Node(f, "Category0")
        WithDialog(Sub() Raise(f.FBZakSurNastaveni, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.FBZakSurNastaveni.Links(0))),
                   Sub(d)
                       d.Controls.OfType(Of TextBox).First().Text = "máslo mouka"
                       d.AcceptButton.PerformClick()
                   End Sub)
        Assert.Equal("máslo mouka", Main.App.ZakazaneSuroviny)
        Assert.Equal(ALL, Names(f))
        ' A recipe with any of the forbidden ingredients is hidden.
        f.FCZakSuroviny.Checked = True
        Assert.Equal("Bramborová polévka, Zeleninový salát", Names(f))
        f.FTHledejText.Text = "brambory"
        Raise(f.FBHledej, "OnClick", EventArgs.Empty)
        Assert.Equal("Bramborová polévka", Names(f))
        f.FCZakSuroviny.Checked = False
        Assert.Equal("Bramborová polévka, Vařené brambory", Names(f))

        SetSettingsApp(f)
        Assert.Equal("máslo mouka", NactiNastaveni("eZakazaneSuroviny", ""))
    End Sub

    <Fact>
    Public Sub PokrocileHledani_VraciVysledekDoSeznamu()
        Dim f = NewList()
        ' FSearch writes its dates as Czech text, in the Czech culture that TestDb sets.
        WithDialog(Sub() Raise(f.FBPokrocileHledani, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(f.FBPokrocileHledani.Links(0))),
                   Sub(d)
                       Dim s = DirectCast(d, FSearch)
                       ' R2 is the only recipe with rUserItem2_ID = 3, the item named Rychlé.
                       s.FTUserItem2.Text = "Rychlé"
                       s.OK_Button.PerformClick()
                   End Sub)
        Assert.Equal("Vařené brambory", Names(f))
    End Sub

    <Fact>
    Public Sub Mrizka_RazeniZahlavimAStyly()
        Dim f = NewList()
        Node(f, "Category0")
        ' Column index 4 with row index -1 is a header click on the time column, and the first
        ' click is expected to sort ascending.
        Raise(f.FGrid, "OnColumnHeaderMouseClick", New DataGridViewCellMouseEventArgs(4, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)))
        Assert.Equal("A.rTime ASC", Main.App.DefaultRazeni & " " & Main.App.DefaultRazeniSmer)

        f.FSGridStyle.SelectedIndex = 1
        ' Time is now the sort key: R5 10, R1 30, R2 90, R3 150 minutes.
        Assert.Equal("Zeleninový salát, Bramborová polévka, Vařené brambory, Palačinky", Names(f))
        Assert.Equal({130, 130}, {f.FGrid.Rows(3).Height, f.FGrid.Columns("ArPicture").Width})
        f.FSGridStyle.SelectedIndex = 2
        ' Widths from the shipped eWidthCells.
        Assert.Equal({19, 260, 60}, {f.FGrid.Rows(3).Height, f.FGrid.Columns("ArName").Width, f.FGrid.Columns("ArPicture").Width})
    End Sub

    <Fact>
    Public Sub Mrizka_RychleHledaniAOznaceni()
        Dim f = NewList()
        Node(f, "Category0")
        f.FQuickSearch.Text = "pal"
        ' Rows are in name order, so row 1 is Palačinky, the first name starting with pal.
        Assert.True(f.FGrid.Item(3, 1).Selected)
        f.FQuickSearch.SelectionLength = 0
        ' Ctrl+F in the grid is expected to select the three typed characters in the quick-search
        ' box.
        Raise(f.FGrid, "OnKeyDown", New KeyEventArgs(Keys.F Or Keys.Control))
        Assert.Equal(3, f.FQuickSearch.SelectionLength)

        ' R2 is stored marked (rCheck).
        f.FGrid.CurrentCell = f.FGrid.Item(3, 1)
        ' Space marks the current row; with R2 already marked, rows 1 and 2 are the two marked
        ' ones.
        Raise(f.FGrid, "OnKeyDown", New KeyEventArgs(Keys.Space))
        Assert.Equal({False, True, True, False}, Marked(f))
        Assert.EndsWith("(celkem: 2)", f.FTInfo2.Text)
        f.FMGInverze.PerformClick()
        Assert.Equal({True, False, False, True}, Marked(f))
    End Sub

    <Fact>
    Public Sub RychleHledani_SipkyKrokujiShodami()
        Dim f = NewList()
        Main.App.TemplatesPreview = "czech\nahled.htm"
        Main.TemplatePreviewHtml(1) = ""
        ' The extra row sorts right after Palačinky, giving two matches for pal in rows 1 and 2.
        Insert("Recipe", "rID, rName, rIsErrorRecipe", "R6", "Palačinky s džemem", 0)
        Node(f, "Category0")
        f.FQuickSearch.Text = "pal"
        ' Down and Up move the selection, and the current row the preview shows, from match to match.
        For Each k In {New KeyValuePair(Of Keys, String)(Keys.Down, "Pala&#269;inky s d&#382;emem"), New KeyValuePair(Of Keys, String)(Keys.Up, "Pala&#269;inky")}
            Raise(f.FQuickSearch, "OnKeyDown", New KeyEventArgs(k.Key))
            Assert.Equal({f.FGrid.CurrentRow.Index}, f.FGrid.SelectedRows.Cast(Of DataGridViewRow).Select(Function(r) r.Index).ToArray())
            ' The tick is raised directly instead of waiting for the interval; the heading carries
            ' non-ASCII letters as numeric character references.
            Raise(f.FTView, "OnTick", EventArgs.Empty)
            Assert.Contains("<h1>" & k.Value & "</h1>", Main.PreviewHtml(1))
        Next
    End Sub

    <Fact>
    Public Sub Nahled_PoZmeneVyberu()
        Dim f = NewList()
        Main.App.TemplatesPreview = "czech\nahled.htm"
        Main.TemplatePreviewHtml(1) = ""
        Main.PreviewHtml(1) = ""
        Node(f, "Category0")
        f.FGrid.CurrentCell = f.FGrid.Item(3, 1)
        ' Changing the current cell enables the timer, and one tick builds the preview and
        ' disables it again.
        Assert.True(f.FTView.Enabled)
        Raise(f.FTView, "OnTick", EventArgs.Empty)
        Assert.False(f.FTView.Enabled)
        ' What ShowPreviewRecipe gives FHtml (Mono's WebBrowser keeps no text).
        Assert.Contains("<h1>Pala&#269;inky</h1>", Main.PreviewHtml(1))
    End Sub

    <Fact>
    Public Sub ZalozkaRecepty_NactePrazdnySeznam()
        Dim f = NewList()
        f.FTabsMain.SelectedIndex = 1
        Assert.Equal("", Names(f))
        f.FTabsMain.SelectedIndex = 0
        Assert.Equal(ALL, Names(f))
    End Sub

End Class

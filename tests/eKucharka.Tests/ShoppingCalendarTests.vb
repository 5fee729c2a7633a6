Imports System.Reflection
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Shopping lists, the meal calendar and printing, driven through the handlers the forms join.
''' </summary>
Public Class ShoppingCalendarTests
    Implements IDisposable

    Private ReadOnly mTimer As New Timer With {.Interval = 50}
    Private ReadOnly mOpened As New List(Of String)
    ''' <summary>What to do in a modal window of the named type instead of closing it.</summary>
    Private ReadOnly mActions As New Dictionary(Of String, Action(Of Form))

    ''' <summary>
    ''' A fresh database with two recipes, the Czech texts and templates, and a timer that
    ''' answers each modal window: a message box with Yes (or OK), the others by mActions or Close.
    ''' </summary>
    Public Sub New()
        TestDb.NewDatabase()
        App.Language = "czech"
        InitializeLanguage("czech", 0)
        GetSettingsApp()
        ' The previewed recipe is cached by its ID, which other tests' databases use too.
        CashRecipeHtml = New Recipe
        Sql("INSERT INTO Recipe (rID, rName, rBodyCount, rProcedure) VALUES (@p0, @p1, 4, @p2)", "R1", "Bramboračka", "Uvařit doměkka.")
        Sql("INSERT INTO Recipe (rID, rName, rBodyCount, rProcedure) VALUES (@p0, @p1, 2, @p2)", "R2", "Palačinky", "Usmažit.")
        Sql("INSERT INTO Ingredients (rID, rRecipe_ID, rList, rQuantity, rUnit, rCaption) VALUES ('I1', 'R1', 0, @p0, 'kg', 'brambory')", 0.5D)
        Sql("INSERT INTO Ingredients (rID, rRecipe_ID, rList, rQuantity, rUnit, rCaption) VALUES ('I2', 'R1', 1, @p0, 'l', 'voda')", 1D)
        Sql("INSERT INTO Ingredients (rID, rRecipe_ID, rList, rQuantity, rUnit, rCaption) VALUES ('I3', 'R2', 0, @p0, 'ks', 'vejce')", 2D)
        Sql("INSERT INTO Ingredients (rID, rRecipe_ID, rList, rQuantity, rUnit, rCaption) VALUES ('I4', 'R2', 1, @p0, 'g', 'mouka')", 250D)

        AddHandler mTimer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        If Not f.Modal Or Not f.Visible Then Continue For
                                        mOpened.Add(f.GetType().Name)
                                        If mActions.ContainsKey(f.GetType().Name) Then
                                            mActions(f.GetType().Name)(f)
                                        ElseIf f.GetType().Name = "MessageBoxForm" Then
                                            ' Mono's message box puts Yes (or OK) first.
                                            f.Controls.OfType(Of Button).First().PerformClick()
                                        Else
                                            f.Close()
                                        End If
                                    Next
                                End Sub
        mTimer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
        Firebird.CloseSQLConnection()
    End Sub

    Private Sub Sql(ByVal mSQL As String, ByVal ParamArray mValues() As Object)
        Firebird.OpenSQLConnection()
        Using c As New FbCommand(mSQL, Firebird.myConnection)
            For i = 0 To UBound(mValues)
                c.Parameters.AddWithValue("@p" & i, mValues(i))
            Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Raises the Click event of a control or menu item, as a user's click does.</summary>
    Private Sub RaiseClick(ByVal mControl As Object)
        mControl.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {GetType(EventArgs)}, Nothing).Invoke(mControl, {EventArgs.Empty})
    End Sub

    ''' <summary>A main window whose grid lists both recipes, marked.</summary>
    Private Function MarkedRecipes() As FMain
        MarkedRecipes = New FMain
        MarkedRecipes.FGrid.Rows.Add("R1", True, "", "Bramboračka")
        MarkedRecipes.FGrid.Rows.Add("R2", True, "", "Palačinky")
    End Function

    <Fact>
    Public Sub NakupniSeznam_ZeDvouReceptu_UpravaATisk()
        ' The marked recipes go into FAddShoppingList; the user names a new list and inserts.
        RaiseClick(MarkedRecipes().PřidatDoNákupníhoLístkuToolStripMenuItem)
        Dim a = eKucharka.My.MyProject.Forms.FAddShoppingList
        Assert.Equal({"-" & LCase(Lng("SHL00032")) & "-", "Bramboračka", "Palačinky"}, a.Text_Filter.Items.Cast(Of String).ToArray())
        ' FEditIngredient edits a row; the filter shows the rows of one recipe.
        mActions("FEditIngredient") = Sub(f)
                                          CType(f, FEditIngredient).Text_Quantity.Text = "2"
                                          CType(f, FEditIngredient).OK_Button.PerformClick()
                                      End Sub
        a.FGridIngredients.CurrentCell = a.FGridIngredients.Item(3, 1)
        RaiseClick(a.ToolBar_Edit)
        Assert.Equal({"2", "l", "voda"}, {a.FGridIngredients.Item(3, 1).Value, a.FGridIngredients.Item(4, 1).Value, a.FGridIngredients.Item(5, 1).Value})
        a.Text_Filter.SelectedIndex = 2
        Assert.Equal({False, False, True, True}, a.FGridIngredients.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Visible).ToArray())
        a.Text_name.Text = "Sobota"
        RaiseClick(a.Button_insert)
        Assert.Equal({"FAddShoppingList", "FEditIngredient", "MessageBoxForm"}, mOpened.ToArray())

        Dim mRows = Firebird.SelectSQLArrayExpanded("SELECT rOrder, rQuantity, rUnit, rCaption, rRecipe_ID, rIngredient_ID FROM ShoppingListRows ORDER BY rOrder")
        Assert.Equal(4, mRows.GetLength(1))
        Assert.Equal({"1", "kg", "brambory", "R1", "I1"}, {mRows(0, 0), mRows(2, 0), mRows(3, 0), mRows(4, 0), mRows(5, 0)})
        Assert.Equal({"4", "g", "mouka", "R2", "I4"}, {mRows(0, 3), mRows(2, 3), mRows(3, 3), mRows(4, 3), mRows(5, 3)})
        Assert.Equal({0.5D, 250D}, {CDec(mRows(1, 0)), CDec(mRows(1, 3))})

        ' In FShoppingList an edited cell is saved when the edit ends, a row's amount goes to the
        ' unit converter, and the list is printed.
        Dim s As New FShoppingList
        s.Show()
        Assert.Equal("Sobota", s.Text_name.Text)
        s.FGridIngredients.CurrentCell = s.FGridIngredients.Item(5, 1)
        s.FGridIngredients.BeginEdit(True)
        s.FGridIngredients.EditingControl.Text = "voda z kohoutku"
        s.FGridIngredients.EndEdit()
        Assert.Equal("voda z kohoutku", Firebird.SelectSQL("SELECT rCaption FROM ShoppingListRows WHERE rOrder = 2"))
        s.FGridIngredients.CurrentCell = s.FGridIngredients.Item(3, 0)
        RaiseClick(s.ToolBar_Convert)
        With eKucharka.My.MyProject.Forms.FConvertUnit
            Assert.Equal({"FConvertUnit", CStr(0.5D), "kg"}, {mOpened.Last(), .FTQuantity.Text, .FTUnit_initialize.Text})
        End With
        RaiseClick(s.Button_print)
        s.Close()
        Assert.Equal("FPrint", mOpened.Last())
        Assert.Contains("<h1>Sobota</h1>", PreviewHtml(3))
        Assert.Contains(CStr(0.5D) & " kg brambory<br>", PreviewHtml(3))
        Assert.Contains("2 l voda z kohoutku<br>", PreviewHtml(3))
    End Sub

    <Fact>
    Public Sub NakupniSeznam_KopieSeUkazeAPrijmeRadekPodSvymJmenem()
        Sql("INSERT INTO ShoppingList (rID, rName) VALUES (1, 'Sobota')")
        Sql("INSERT INTO ShoppingListRows (rID, rParent_ID, rOrder, rCaption) VALUES (1, 1, 1, 'chléb')")
        Dim s As New FShoppingList
        s.Show()
        ' The copy sorts after the original, which LoadNamesShoppingLists selects first. Mono's InputBox is a plain Form.
        mActions("Form") = Sub(f)
                                     f.Controls.OfType(Of TextBox).First().Text = "Sobota 2"
                                     f.AcceptButton.PerformClick()
                                 End Sub
        RaiseClick(s.menu_copy)
        Assert.Equal({"Sobota 2", "chléb"}, {s.Text_name.Text, s.FGridIngredients.Item(5, 0).Value})
        RaiseClick(s.ToolBar_New)
        s.FGridIngredients.CurrentCell = s.FGridIngredients.Item(5, 1)
        s.FGridIngredients.BeginEdit(True)
        s.FGridIngredients.EditingControl.Text = "máslo"
        s.FGridIngredients.EndEdit()
        s.Close()
        Assert.Equal({"Sobota 2|chléb", "Sobota 2|máslo", "Sobota|chléb"}, SelectSQLArray("SELECT L.rName || '|' || R.rCaption FROM ShoppingListRows R JOIN ShoppingList L ON L.rID = R.rParent_ID ORDER BY 1"))

        ' A new list under the shown list's name, overwrite confirmed: the name is listed once and its rows are gone.
        s = New FShoppingList
        s.Show()
        s.Text_name.Text = "Sobota 2"
        mActions("Form") = Sub(f)
                               f.Controls.OfType(Of TextBox).First().Text = "Sobota 2"
                               f.AcceptButton.PerformClick()
                           End Sub
        RaiseClick(s.menu_new)
        Assert.Equal({"Sobota", "Sobota 2"}, s.Text_name.Items.Cast(Of String).ToArray())
        Assert.Equal("", String.Concat(s.FGridIngredients.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value))))
        s.Close()
    End Sub

    <Fact>
    Public Sub NakupniSeznam_RadekNahoruADolu_ZpetNaMiste()
        Sql("INSERT INTO ShoppingList (rID, rName) VALUES (1, 'Sobota')")
        For i = 1 To 3
            Sql("INSERT INTO ShoppingListRows (rID, rParent_ID, rOrder, rCaption) VALUES (@p0, 1, @p1, @p2)", i, i, {"mouka", "mléko", "vejce"}(i - 1))
        Next
        Dim s As New FShoppingList
        s.Show()
        s.FGridIngredients.CurrentCell = s.FGridIngredients.Item(5, 2)
        RaiseClick(s.ToolBar_Up)
        Assert.Equal("vejce", s.FGridIngredients.Item(5, 1).Value)
        RaiseClick(s.ToolBar_Down)
        Assert.Equal({"mouka", "mléko", "vejce"}, s.FGridIngredients.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(5).Value)).ToArray())
        Assert.Equal(2, s.FGridIngredients.CurrentRow.Index)
        Assert.Equal("mouka,mléko,vejce", Firebird.SelectSQL("SELECT LIST(rCaption) FROM (SELECT rCaption FROM ShoppingListRows ORDER BY rOrder)"))
        s.Close()
    End Sub

    ''' <summary>Sets the date and the dish (1 lunch, 2 dinner) in FAddCallendar and confirms.</summary>
    Private Function Plan(ByVal mDate As Date, ByVal mDish As Integer) As Action(Of Form)
        Return Sub(f)
                   With CType(f, FAddCallendar)
                       .Date_Datum.Value = mDate
                       If mDish = 1 Then .RadioButton_Obed.Checked = True Else .RadioButton_Vecere.Checked = True
                       .OK_Button.PerformClick()
                   End With
               End Sub
    End Function

    <Fact>
    Public Sub Kalendar_PridaniPresunOdebraniATisk()
        Dim mDay As Date = #3/2/2026#
        Dim c As New FCallendar
        c.MonthCalendar1.SetDate(mDay)
        ' Two recipes for lunch, the second is moved up.
        mActions("FAddCallendar") = Plan(mDay, 1)
        RaiseClick(MarkedRecipes().PřidatDoKalendářeToolStripMenuItem)
        c.RefreshDayMenu(mDay)
        Assert.Equal({"Bramboračka", "Palačinky"}, c.List_Obed.Items.Cast(Of String).ToArray())
        c.List_Obed.SelectedIndex = 1
        RaiseClick(c.Button9)
        c.RefreshDayMenu(mDay)
        Assert.Equal({"Palačinky", "Bramboračka"}, c.List_Obed.Items.Cast(Of String).ToArray())

        ' Palačinky moves to the next day's dinner; both days are bold.
        mActions("FAddCallendar") = Plan(mDay.AddDays(1), 2)
        c.List_Obed.SelectedIndex = 0
        RaiseClick(c.Button17)
        Assert.Equal({"Bramboračka"}, c.List_Obed.Items.Cast(Of String).ToArray())
        Assert.Equal({mDay, mDay.AddDays(1)}, c.MonthCalendar1.BoldedDates.OrderBy(Function(d) d).ToArray())

        ' The day is printed, then the lunch is removed and the day is no longer bold.
        RaiseClick(c.Button_PrintWeek)
        Assert.Equal("FPrint", mOpened.Last())
        Assert.Contains("Bramboračka", PreviewHtml(6))
        Assert.DoesNotContain("Palačinky", PreviewHtml(6))
        c.List_Obed.SelectedIndex = 0
        RaiseClick(c.Button18)
        Assert.Equal("0", Firebird.SelectSQL("SELECT count(*) FROM Callendar WHERE rParentID = 'R1'"))
        Assert.Equal({mDay.AddDays(1)}, c.MonthCalendar1.BoldedDates)
        c.RefreshDayMenu(mDay.AddDays(1))
        Assert.Equal({"Palačinky"}, c.List_Vecere.Items.Cast(Of String).ToArray())

        ' Removed on the week tab, the dinner is left out of the week printed next.
        c.Show()
        c.TabControl1.SelectedIndex = 1
        c.List_Ut.SelectedIndex = 0
        RaiseClick(c.Button4)
        RaiseClick(c.Button_PrintWeek)
        c.Close()
        Assert.DoesNotContain("Palačinky", PreviewHtml(5))
    End Sub

    <Fact>
    Public Sub TiskReceptu_ZMenuTlacitkaACtrlP()
        Dim f As New FMain
        f.FGrid.Rows.Add("R2", False, "", "Palačinky")
        f.FGrid.CurrentCell = f.FGrid.Rows(0).Cells(3)
        RaiseClick(f.VytisknoutToolStripMenuItem)
        RaiseClick(f.ButtonTool_Print)
        GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.FGrid, {New KeyEventArgs(Keys.P Or Keys.Control)})
        Assert.Equal({"FPrint", "FPrint", "FPrint"}, mOpened.ToArray())
        Assert.Contains(Net.WebUtility.HtmlEncode("Palačinky"), PreviewHtml(4))
        Assert.Contains("vejce", PreviewHtml(4))
        Assert.Contains("mouka", PreviewHtml(4))
        Assert.DoesNotContain("brambory", PreviewHtml(4))
    End Sub

End Class

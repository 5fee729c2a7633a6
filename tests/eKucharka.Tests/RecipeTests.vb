Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>Recepty: nový, úprava, hromadná oprava, smazání, hodnocení a oblíbené.</summary>
Public Class RecipeTests
    Implements IDisposable

    ''' <summary>Zavírá hlášení (MsgBox) jako uživatel, aby chyba neuvízla v modálním okně.</summary>
    Private WithEvents mCloser As New Timer With {.Interval = 200, .Enabled = True}

    ''' <summary>
    ''' Every 200 ms while messages are pumped, closes any modal window except the editor and
    ''' mass-correction dialogs, which the tests fill themselves through Application.Idle handlers;
    ''' OpenForms is copied first because closing a form changes it.
    ''' </summary>
    Private Sub mCloser_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mCloser.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If f.Modal AndAlso Not TypeOf f Is FEditRecipe AndAlso Not TypeOf f Is FMassCorrection Then f.Close()
        Next
    End Sub

    ''' <summary>
    ''' xUnit disposes each test class instance after its test, which stops the timer created with
    ''' that instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mCloser.Dispose()
    End Sub

    ''' <summary>Nová databáze se složkami obrázků, jak je dělá Main.Inicializace, a obrázky programu.</summary>
    Private Function NewDb() As String
        Dim mDir = TestDb.NewDatabase()
        ' The program's image files are copied from the test output folder into the database
        ' folder.
        For Each mFile In {"Null.gif", "ErrorPicture.jpg"}
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, mFile), Path.Combine(mDir, mFile))
        Next
        InitializeLanguage("czech", 0)
        App.PicturesPath = "Pictures"
        ' Off, so saving a recipe whose name and procedure match another is not stopped by the
        ' duplicate check; the Duplicita test switches it on and back.
        App.UpozornovatDuplicitniRecepty = False
        For Each mFolder In {"Main", "Author", "Ingredient", "Procedure"}
            Directory.CreateDirectory(Path.Combine(mDir, "Pictures", mFolder))
        Next
        Return mDir
    End Function

    Private Function Picture(ByVal mFile As String) As String
        ' A blank 400 by 300 JPEG; the path is returned so the call can be passed straight to Save
        ' or the editor.
        Using b As New Bitmap(400, 300)
            b.Save(mFile, ImageFormat.Jpeg)
        End Using
        Return mFile
    End Function

    ''' <summary>Uloží recept přes AuxiliaryFunction.SaveRecipe a vrátí jeho ID.</summary>
    Private Function Save(ByVal mName As String, Optional ByVal mProcedure As String = "", Optional ByVal mPicture As String = "", Optional ByVal mPictureAuthor As String = "", Optional ByVal mIngredientPicture As String = "") As String
        ' CashRecipe.Id is empty here and holds the saved recipe's ID afterwards, which is what
        ' this function returns; every recipe goes into category 2 with one ingredient.
        CashRecipe = New Recipe With {.Id = "", .Name = mName, .Category = "2", .Procedure = mProcedure, .Picture = mPicture, .PictureAuthor = mPictureAuthor, .Date_ = CStr(Today.AddDays(-3)), .Unit = "porce", .SearchText = "maso"}
        ReDim CashRecipe.Ingredients_(0)
        CashRecipe.Ingredients_(0) = New Ingredients With {.id = "", .Quantity = "1", .Unit = "kg", .Text = "maso", .Picture = mIngredientPicture}
        Assert.Equal("OK", AuxiliaryFunction.SaveRecipe())
        Return CashRecipe.Id
    End Function

    Private Function Field(ByVal mColumn As String, ByVal mID As String) As String
        ' The ID is bound as @p0 while the column name goes into the SQL text; Rows(0) throws when
        ' no recipe has that ID.
        Return Functions.SelectSQLTable("SELECT " & mColumn & " FROM Recipe WHERE rID = @p0", mID).Rows(0)(0).ToString
    End Function

    ''' <summary>Hlavní okno programu (výchozí instance, se kterou pracují moduly).</summary>
    Private Function FM() As FMain
        Return eKucharka.My.MyProject.Forms.FMain
    End Function

    ''' <summary>Načte seznam receptů do hlavní mřížky (jako výběr ve stromu) a vybere řádek receptu mID.</summary>
    Private Function Grid(ByVal mID As String) As DataGridView
        ' Loads every recipe sorted by name with no filters, then makes column 3 of the matching
        ' row current; if no row matches, the current cell stays as it was.
        LoadMainGrid("A.rName ASC", "", "", "", "", FM.FGrid, FM.FTInfo2)
        For Each r As DataGridViewRow In FM.FGrid.Rows
            If r.Cells(0).Value = mID Then FM.FGrid.CurrentCell = r.Cells(3)
        Next
        Return FM.FGrid
    End Function

    <Fact>
    Public Sub NovyRecept_EditorUlozi_ANacteniVratiSurovinyAObrazek()
        Dim mDir = NewDb()
        Dim mFoto = Picture(Path.Combine(mDir, "foto.jpg"))
        Dim f As New FEditRecipe
        f.FID.Text = ""
        f.Show()
        f.FTName.Text = "Bramborová polévka"
        f.FTCategory.SelectedIndex = f.FTCategory.FindStringExact(Lng("CAT00002"))
        f.FTTime.Value = 30
        f.FTextProcedures.Text = "Uvařit."
        ' Volný text surovin se rozloží při opuštění buňky, jako po psaní a Tab.
        Dim g = f.FGridIngredients
        ' Each line is typed into column 4 of the last, empty row and committed by moving to
        ' column 2; 3 ks brambory is expected back as 3, ks and brambory.
        For Each mText In {"3 ks brambory", "1 l voda", "2 lžíce sůl"}
            g.CurrentCell = g.Item(4, g.RowCount - 1)
            g.BeginEdit(True)
            g.EditingControl.Text = mText
            g.NotifyCurrentCellDirty(True)
            g.CurrentCell = g.Item(2, g.CurrentCell.RowIndex)
        Next
        ' Řádek psaný do tří sloupců, jednotka do překryvného pole Text_Unit nad sloupcem jednotek.
        f.FTabs.SelectedIndex = 1
        ' After three lines the last row is again the empty one; moving back to column 2 at the
        ' end commits the name cell.
        Dim mRow = g.RowCount - 1
        g.CurrentCell = g.Item(2, mRow)
        g.EditingControl.Text = "500"
        g.CurrentCell = g.Item(3, mRow)
        f.Text_Unit.Text = "g"
        g.CurrentCell = g.Item(4, mRow)
        g.EditingControl.Text = "mouka"
        g.CurrentCell = g.Item(2, mRow)
        ' Obrázek ze souborového dialogu (cesta se zpětnými lomítky).
        f.FTPictureInfo.Text = mFoto.Replace(Path.DirectorySeparatorChar, "\"c)
        f.FBOK.PerformClick()
        Assert.False(f.Visible)

        ' The database holds only this recipe, so the single-value query returns its ID.
        Dim mID = Firebird.SelectSQL("SELECT rID FROM Recipe")
        Dim r = NacteniReceptu(mID)
        Assert.Equal("Bramborová polévka", r.Name)
        Assert.Equal(CStr(eCategoryToID(Lng("CAT00002"))), r.Category)
        Assert.Equal(30, r.Time)
        Assert.Equal("Uvařit.", r.Procedure)
        Assert.Equal({"3|ks|brambory", "1|l|voda", "2|lžíce|sůl", "500|g|mouka"}, r.Ingredients_.Select(Function(i) i.Quantity & "|" & i.Unit & "|" & i.Text).ToArray())
        ' The chosen picture is stored under the recipe ID, copied into Pictures/Main.
        Assert.Equal(mID & ".jpg", r.Picture)
        Assert.True(File.Exists(Path.Combine(mDir, "Pictures", "Main", mID & ".jpg")))
    End Sub

    <Fact>
    Public Sub UpravaReceptu_OtaznikNaZmeny_UlozeniAObnoveniRadku()
        Dim mDir = NewDb()
        ' The third argument is the main picture, given with backslashes as the editor receives
        ' paths.
        Dim mID = Save("Guláš", , Picture(Path.Combine(mDir, "g.jpg")).Replace(Path.DirectorySeparatorChar, "\"c))
        Dim g = Grid(mID)
        Dim mUnchanged, mChanged As Boolean
        Dim mStepEntered As Exception = Nothing
        ' mEditRecipe returns only after the editor closes, so the test acts from
        ' Application.Idle; the handler waits until the editor is visible, removes itself so it
        ' runs once, and must end with a click that closes the editor.
        Dim mIdle As EventHandler = Sub()
                                        Dim f = eKucharka.My.MyProject.Forms.FEditRecipe
                                        If Not f.Visible Then Exit Sub
                                        RemoveHandler Application.Idle, mIdle
                                        ' IsEditFields is expected False right after opening and
                                        ' True once the name changes.
                                        mUnchanged = f.IsEditFields()
                                        f.FTName.Text = "Segedínský guláš"
                                        mChanged = f.IsEditFields()
                                        ' Řádek kroku přidaný na kartě Obrázky jde vybrat.
                                        f.ToolStripButton10.PerformClick()
                                        ' Record.Exception catches whatever selecting the new step
                                        ' row throws, so the check below reports it instead of the
                                        ' handler failing inside the message loop.
                                        mStepEntered = Record.Exception(Sub() f.FGridProcedures.CurrentCell = f.FGridProcedures.Item(0, 0))
                                        f.FBOK.PerformClick()
                                    End Sub
        AddHandler Application.Idle, mIdle
        ' Editor otevřený na kartě Suroviny (jak zůstala od minula): datum na kartě Recept se nesmí ztratit.
        eKucharka.My.MyProject.Forms.FEditRecipe.FTabs.SelectedIndex = 1
        ' Read before editing so the date can be shown unchanged after saving.
        Dim mDate = Field("rDate", mID)
        FM.mEditRecipe()

        Assert.False(mUnchanged)
        Assert.True(mChanged)
        Assert.Null(mStepEntered)
        Assert.Equal("Segedínský guláš", Field("rName", mID))
        Assert.Equal(mID & ".jpg", Field("rPicture", mID))
        Assert.Equal(mDate, Field("rDate", mID))
        ' The only recipe is in row 0; its name cell must show the new name without the test
        ' reloading the list.
        Assert.Equal("Segedínský guláš", g.Item(3, 0).Value)
    End Sub

    <Fact>
    Public Sub NovyRecept_UzivatelskePolozkyZPrvniKarty_DalsiNovyZacinaPrazdny()
        NewDb()
        App.UserFieldDefVisible1 = True : App.UserFieldDefVisible2 = True : App.UserFieldDefVisible3 = True
        For i = 1 To 3
            ' Each user field i gets one item with rID i and rUserDefItem i.
            mParamSQL("INSERT INTO UserFields (rID, rName, rParent_ID, rUserDefItem, rPositions) VALUES (@p0, @p1, 0, @p0, 1)", i, "Položka " & i)
        Next
        ' Nothing makes My.Forms create a new editor, so no state from an earlier test carries
        ' over.
        eKucharka.My.MyProject.Forms.FEditRecipe = Nothing
        Dim mSecond As String = Nothing
        Dim mIdle As EventHandler = Sub()
                                        Dim f = eKucharka.My.MyProject.Forms.FEditRecipe
                                        If Not f.Visible Then Exit Sub
                                        RemoveHandler Application.Idle, mIdle
                                        f.FTName.Text = "Guláš"
                                        f.FTCategory.SelectedIndex = f.FTCategory.FindStringExact(Lng("CAT00002"))
                                        f.FTextProcedures.Text = "Vařit."
                                        ' Subcategory index 2 is stored as 2, and index 1 of each
                                        ' user-item combo as that field's only item, IDs 1, 2 and
                                        ' 3.
                                        f.FTSubCategory.SelectedIndex = 2
                                        For Each c In {f.FTUserItem1, f.FTUserItem2, f.FTUserItem3}
                                            c.SelectedIndex = 1
                                        Next
                                        ' Uloženo z první karty: combo na kartě Ostatní hlásí Visible = False.
                                        f.FTabs.SelectedIndex = 0
                                        f.FBOK.PerformClick()
                                    End Sub
        AddHandler Application.Idle, mIdle
        FM.mNewRecipe()
        Dim mID = Firebird.SelectSQL("SELECT rID FROM Recipe")
        Assert.Equal({"2", "1", "2", "3"}, {Field("rSubCategory_ID", mID), Field("rUserItem1_ID", mID), Field("rUserItem2_ID", mID), Field("rUserItem3_ID", mID)})

        ' Stejné okno editoru pro další nový recept: podkategorie a položky jsou prázdné.
        mIdle = Sub()
                    ' The handler only reads and closes; SelectedIndex -1 joined with three empty
                    ' texts gives -1|.
                    Dim f = eKucharka.My.MyProject.Forms.FEditRecipe
                    If Not f.Visible Then Exit Sub
                    RemoveHandler Application.Idle, mIdle
                    mSecond = f.FTSubCategory.SelectedIndex & "|" & f.FTUserItem1.Text & f.FTUserItem2.Text & f.FTUserItem3.Text
                    f.Close()
                End Sub
        AddHandler Application.Idle, mIdle
        FM.mNewRecipe()
        Assert.Equal("-1|", mSecond)
    End Sub

    <Fact>
    Public Sub Duplicita_StejnyNazevAPostup_JenJinyRecept()
        NewDb()
        ' The name contains apostrophes, so the lookups below run on text with single quotes.
        Dim mID = Save("Babiččin 'guláš'", "Vařit 2 hodiny.")
        ' Bez nastavení eValidateRecipe se duplicita nehlídá.
        Assert.True(eExistRecipe("Babiččin 'guláš'", "Vařit 2 hodiny.", False, ""))
        App.UpozornovatDuplicitniRecepty = True
        ' With the check on, eExistRecipe returns False for a match; a match needs both name and
        ' procedure equal, and the recipe whose ID is passed last is not counted against itself.
        Assert.False(eExistRecipe("Babiččin 'guláš'", "Vařit 2 hodiny.", False, ""))
        Assert.True(eExistRecipe("Babiččin 'guláš'", "Vařit 2 hodiny.", False, mID))
        Assert.True(eExistRecipe("Babiččin 'guláš'", "Péct.", False, ""))
        Assert.True(eExistRecipe("Guláš", "Vařit 2 hodiny.", False, ""))
        ' App is shared between tests, so the setting is restored.
        App.UpozornovatDuplicitniRecepty = False
    End Sub

    <Fact>
    Public Sub HromadnaOprava_DvaOznaceneRecepty_VDatabaziIVSeznamu()
        NewDb()
        Dim mA = Save("A"), mB = Save("B"), mC = Save("C")
        Dim g = Grid(mA)
        For Each r As DataGridViewRow In g.Rows
            ' Marks A and B in column 1 and leaves C unmarked; the dialog is expected to change
            ' only marked recipes.
            r.Cells(1).Value = (r.Cells(0).Value <> mC)
        Next
        ' Dialog vyplní a potvrdí "uživatel".
        Dim mIdle As EventHandler = Sub()
                                        Dim d = eKucharka.My.MyProject.Forms.FMassCorrection
                                        If Not d.Visible Then Exit Sub
                                        RemoveHandler Application.Idle, mIdle
                                        ' Each value is set together with the checkbox beside it;
                                        ' rating index 4 is expected to be stored as 4.
                                        d.CheckBox8.Checked = True : d.FTTime.Value = 45
                                        d.CheckBox10.Checked = True : d.FTRates.SelectedIndex = 4
                                        d.OK_Button.PerformClick()
                                    End Sub
        AddHandler Application.Idle, mIdle
        FM.mMassCorrection()

        For Each mRecipe In {mA, mB}
            Assert.Equal("45", Field("rTime", mRecipe))
            Assert.Equal("4", Field("rRating", mRecipe))
        Next
        Assert.Equal("0", Field("rTime", mC))
        ' Column 4 holds the time of the first three rows, A, B, C in name order; appending ""
        ' turns an empty cell's Nothing into an empty string.
        Assert.Equal({"45", "45", ""}, g.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Index < 3).Select(Function(r) CStr(r.Cells(4).Value) & "").ToArray())
    End Sub

    <Fact>
    Public Sub SmazaniReceptu_SmazeRadkyAObrazky_SdilenyObrazekAutoraZustane()
        Dim mDir = NewDb()
        Dim mPics = Path.Combine(mDir, "Pictures")
        ' A has a main, an author and an ingredient picture; B uses the same author file, which is
        ' written afterwards.
        Dim mA = Save("A", , Picture(Path.Combine(mDir, "a.jpg")).Replace(Path.DirectorySeparatorChar, "\"c), "autor.jpg", Picture(Path.Combine(mDir, "i.jpg")).Replace(Path.DirectorySeparatorChar, "\"c))
        Dim mB = Save("B", , , "autor.jpg")
        Picture(Path.Combine(mPics, "Author", "autor.jpg"))
        Assert.True(File.Exists(Path.Combine(mPics, "Main", mA & ".jpg")))
        ' The stored file name is read from the database to find the file in Pictures/Ingredient.
        Dim mIngredientPicture = Functions.SelectSQLTable("SELECT rPicture FROM Ingredients WHERE rRecipe_ID = @p0", mA).Rows(0)(0).ToString
        Assert.True(File.Exists(Path.Combine(mPics, "Ingredient", mIngredientPicture)))

        Grid(mA)
        ' The delete dialog works on SelectedIds, set here to A alone.
        SelectedIds = {mA}
        Dim d As New FDeleteRecipe
        d.Show()
        d.RadioButton2.Checked = True
        d.OK_Button.PerformClick()

        Assert.Equal(0, Functions.SelectSQLTable("SELECT rID FROM Recipe WHERE rID = @p0", mA).Rows.Count)
        ' Only B's ingredient remains.
        Assert.Equal("1", Firebird.SelectSQL("SELECT count(*) FROM Ingredients"))
        Assert.False(File.Exists(Path.Combine(mPics, "Main", mA & ".jpg")))
        Assert.False(File.Exists(Path.Combine(mPics, "Ingredient", mIngredientPicture)))
        ' B still refers to the author picture, which must survive.
        Assert.True(File.Exists(Path.Combine(mPics, "Author", "autor.jpg")))
        ' Blank IDs are dropped before comparing, leaving only B in the grid.
        Assert.Equal({mB}, FM.FGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).Where(Function(s) s <> "").ToArray())

        ' Druhá volba dialogu recept jen označí jako chybný.
        SelectedIds = {mB}
        d = New FDeleteRecipe
        d.Show()
        d.RadioButton1.Checked = True
        d.OK_Button.PerformClick()
        Assert.Equal("1", Field("rIsErrorRecipe", mB))
    End Sub

    <Fact>
    Public Sub MenuSeznamu_HodnoceniOblibeneAZruseniChybneho()
        NewDb()
        Dim mID = Save("A")
        Dim g = Grid(mID)

        ' Setting a rating from the menu is expected to set rVerifing too.
        FM.FMGRating3.PerformClick()
        Assert.Equal("3", Field("rRating", mID))
        Assert.Equal("1", Field("rVerifing", mID))

        ' Oblíbené se druhým kliknutím zase zruší.
        FM.FMGFavourite.PerformClick()
        Assert.Equal("1", Field("rFavourite", mID))
        FM.FMGFavourite.PerformClick()
        Assert.Equal("0", Field("rFavourite", mID))

        ' Pravé tlačítko nabídne u chybného receptu zrušení příznaku; to recept ze seznamu odebere.
        Functions.mErrorRecipe(mID)
        ' The private mouse handler is invoked directly with a right click, which prepares the
        ' grid menu; the menu is closed at once and only its error item is checked.
        Dim mClick = GetType(FMain).GetMethod("FGrid_MouseClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        mClick.Invoke(FM, {g, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0)})
        FM.FMenuGrid.Close()
        Assert.Equal(Lng("MAI00140"), FM.FMGError.Text)
        ' Clearing the flag also takes the row out of the list.
        FM.FMGError.PerformClick()
        Assert.Equal("0", Field("rIsErrorRecipe", mID))
        Assert.Equal(0, g.Rows.Cast(Of DataGridViewRow).Count(Function(r) CStr(r.Cells(0).Value) = mID))
    End Sub

End Class

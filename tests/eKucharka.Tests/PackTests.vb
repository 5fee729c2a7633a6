''' <summary>
''' Recipe packs (.ecf): made by the program's export (eExportECF), imported from New_recipes by eImportPackage.
''' </summary>
Public Class PackTests

    Private mOk, mChange, mNoChange, mError, mPassword, mNoAccess, mErrorPack, mDuplicity, mDuplicityPack As Integer

    ''' <summary>A fresh database with the folders Inicializace makes beside it.</summary>
    Private Function NewApp() As String
        Dim mDir = TestDb.NewDatabase()
        For Each mSub In {"\New_recipes", "\Pictures", "\Pictures\Main", "\Pictures\Author", "\Pictures\Ingredient", "\Temp", "\Temp\Tmp1", "\Temp\Tmp2", "\Temp\Tmp3"}
            Functions.CreateAdresar(mDir & mSub)
        Next
        Main.App.PicturesPath = "Pictures"
        Main.App.EKAdmin = False
        Return mDir
    End Function

    ''' <summary>eImportPackage as FImportPackageRecipes runs it (the error-pack counter is cleared by the caller).</summary>
    Private Function Import() As Boolean
        mErrorPack = 0
        Return Functions.eImportPackage(mChange, mOk, mNoChange, mError, mPassword, mNoAccess, mErrorPack, mDuplicity, mDuplicityPack)
    End Function

    ''' <summary>Two recipes of two ingredients each, exported by eExportECF; returns the pack's bytes.</summary>
    Private Function ExportTwoRecipes() As Byte()
        Dim mDir = NewApp()
        Dim mIngredients(,) As String = {{"500", "1"}, {"g", "lžička"}, {"brambory", "sůl"}}
        Assert.Equal(0, Functions.eQuickSaveRecipe("T1", {"rName", "rProcedure", "rCategory_ID"}, {"Bramborová polévka", "Uvařit.", "1"}, {"rQuantity", "rUnit", "rCaption"}, mIngredients, "", False, ""))
        Assert.Equal(0, Functions.eQuickSaveRecipe("T2", {"rName", "rProcedure", "rCategory_ID"}, {"Vařené brambory", "Oloupat a uvařit.", "18"}, {"rQuantity", "rUnit", "rCaption"}, mIngredients, "", False, ""))
        Assert.Equal("True", Functions.eExportECF(mDir & "\Temp", "pack", "Brambory", "", False, "SELECT rID FROM Recipe WHERE rID IN ('T1', 'T2')"))
        Return File.ReadAllBytes(mDir & "/Temp/pack00.ecf")
    End Function

    <Fact>
    Public Sub ExportedPack_ImportsOnce()
        Dim mPack = ExportTwoRecipes()
        Dim mDir = NewApp()

        File.WriteAllBytes(mDir & "/New_recipes/pack00.ecf", mPack)
        Import()
        Assert.Equal(2, mOk)
        Assert.Equal("2", Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE rActualNet = 1"))
        Assert.Equal("4", Firebird.SelectSQL("SELECT count(*) FROM Ingredients I JOIN Recipe R ON R.rID = I.rRecipe_ID"))
        Assert.Equal("Bramborová polévka", Firebird.SelectSQL("SELECT rName FROM Recipe WHERE rID = 'T1'"))
        Assert.Equal("pack00.ecf", Firebird.SelectSQL("SELECT rName FROM DownloadedPacks"))
        Assert.False(File.Exists(mDir & "/New_recipes/pack00.ecf"))

        ' The same pack again is known from DownloadedPacks and removed unread.
        File.WriteAllBytes(mDir & "/New_recipes/pack00.ecf", mPack)
        Import()
        Assert.Equal({0, 1}, {mOk, mDuplicityPack})
        Assert.False(File.Exists(mDir & "/New_recipes/pack00.ecf"))

        ' Its recipes under another pack name are read and left as they are.
        File.WriteAllBytes(mDir & "/New_recipes/pack01.ecf", mPack)
        Import()
        Assert.Equal({0, 0, 2}, {mOk, mChange, mNoChange})
        Assert.Equal("2", Firebird.SelectSQL("SELECT count(*) FROM Recipe"))
        Assert.Equal("4", Firebird.SelectSQL("SELECT count(*) FROM Ingredients"))
    End Sub

    <Fact>
    Public Sub DamagedPack_CountsAsErrorPack()
        Dim mPack = ExportTwoRecipes()
        Dim mDir = NewApp()
        ' The archive cut off in the middle.
        File.WriteAllBytes(mDir & "/New_recipes/broken.ecf", mPack.Take(mPack.Length \ 2).ToArray())

        Import()
        Assert.Equal({1, 0}, {mErrorPack, mOk})
        Assert.Equal("0", Firebird.SelectSQL("SELECT count(*) FROM Recipe"))
        Assert.Equal("", Firebird.SelectSQL("SELECT rName FROM DownloadedPacks"))
        Assert.Contains("broken.ecf", File.ReadAllText(mDir & "/errorlog.log"))
    End Sub

    <Fact>
    Public Sub CommandLinePack_CopiedToNewRecipes()
        Dim mDir = NewApp()
        Dim mGiven = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".ecf")
        File.WriteAllText(mGiven, "EC")
        Main.RecipePackParam = {mGiven}

        Main.mCopyRecipePackFromParam()
        Assert.True(File.Exists(mDir & "/New_recipes/" & Path.GetFileName(mGiven)))
        File.Delete(mGiven)
    End Sub

End Class

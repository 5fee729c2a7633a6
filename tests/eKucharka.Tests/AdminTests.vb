''' <summary>
''' Režim EKAdmin: výběr receptů do balíčku (MassCorrectSQLRange) a generátor balíčků (FGenerateRecipePack).
''' </summary>
Public Class AdminTests

    Private Const NewForPack As String = "rAdminSending = 0 AND rAdminSend = 0 AND rPack is NULL"

    <Fact>
    Public Sub MassCorrectSQLRange_OznaciNejvyseNReceptu()
        ExportUploadTests.NewApp(3)

        Assert.Equal(2, MassCorrectSQLRange(NewForPack, "rAdminSend = 1", "rAdminSend = 1", 2))
        ' Zbývá jen jeden nevybraný recept.
        Assert.Equal(3, MassCorrectSQLRange(NewForPack, "rAdminSend = 1", "rAdminSend = 1", 5))
        ' Chybný dotaz nic neoznačí.
        Assert.Equal(0, MassCorrectSQLRange("rNeniSloupec = 0", "rAdminSend = 1", "rAdminSend = 1", 5))
    End Sub

    <Fact>
    Public Sub GeneratePack_ZDvouReceptu_NahrajeNaFtp_ANactePriImportu()
        Dim mDir = ExportUploadTests.NewApp(3, True)
        Directory.CreateDirectory(mDir & "/ftp/recipepack")
        Dim mFtp = ExportUploadTests.StartFtp(mDir & "/ftp")
        Dim g As New FGenerateRecipePack
        g.Text_CountRecipes.Value = 2
        Try
            ' Veřejná varianta balíčku (bez hesla), kterou stahují uživatelé.
            g.GeneratePack("20240105", True)
        Finally
            mFtp.Kill()
        End Try

        Dim mPacked = String.Join(", ", Firebird.SelectSQLArray("SELECT rName FROM Recipe WHERE rPack = '20240105' ORDER BY rName"))
        Assert.Equal(2, mPacked.Split(","c).Length)
        Assert.Equal("0", Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE rAdminSend = 1"))
        Assert.Empty(Directory.GetFiles(mDir & "/Sendrecipes"))
        Assert.Equal(mPacked, ExportUploadTests.ImportIntoNewApp(mDir & "/ftp/recipepack/20240105.ecf"))
    End Sub

End Class

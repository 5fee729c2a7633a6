''' <summary>
''' Režim EKAdmin: výběr receptů do balíčku (MassCorrectSQLRange) a generátor balíčků (FGenerateRecipePack).
''' </summary>
Public Class AdminTests

    ''' <summary>
    ''' These are recipes not yet chosen or sent and not in any pack, the candidates for a new pack.
    ''' </summary>
    Private Const NewForPack As String = "rAdminSending = 0 AND rAdminSend = 0 AND rPack is NULL"

    <Fact>
    Public Sub MassCorrectSQLRange_OznaciNejvyseNReceptu()
        ExportUploadTests.NewApp(3)

        ' Of the three new recipes, the limit of 2 marks two. The next call can add only the one
        ' left yet expects 3, so the result counts every recipe then marked.
        Assert.Equal(2, MassCorrectSQLRange(NewForPack, "rAdminSend = 1", "rAdminSend = 1", 2))
        ' Zbývá jen jeden nevybraný recept.
        Assert.Equal(3, MassCorrectSQLRange(NewForPack, "rAdminSend = 1", "rAdminSend = 1", 5))
        ' Chybný dotaz nic neoznačí.
        Assert.Equal(0, MassCorrectSQLRange("rNeniSloupec = 0", "rAdminSend = 1", "rAdminSend = 1", 5))
    End Sub

    <Fact>
    Public Sub GeneratePack_ZDvouReceptu_NahrajeNaFtp_ANactePriImportu()
        ' The upload is expected in recipepack under the FTP root, so that folder exists before
        ' the server starts.
        Dim mDir = ExportUploadTests.NewApp(3, True)
        Directory.CreateDirectory(mDir & "/ftp/recipepack")
        Dim mFtp = ExportUploadTests.StartFtp(mDir & "/ftp")
        Dim g As New FGenerateRecipePack
        ' Only two of the three recipes go into the pack.
        g.Text_CountRecipes.Value = 2
        Try
            ' Veřejná varianta balíčku (bez hesla), kterou stahují uživatelé.
            g.GeneratePack("20240105", True)
        Finally
            ' The server is killed in Finally, so it does not outlive a failing GeneratePack.
            mFtp.Kill()
        End Try

        Dim mPacked = String.Join(", ", Firebird.SelectSQLArray("SELECT rName FROM Recipe WHERE rPack = '20240105' ORDER BY rName"))
        Assert.Equal(2, mPacked.Split(","c).Length)
        ' After packing, no recipe is left marked for sending and Sendrecipes is empty.
        Assert.Equal("0", Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE rAdminSend = 1"))
        Assert.Empty(Directory.GetFiles(mDir & "/Sendrecipes"))
        ' This is a round trip: importing the uploaded pack into a fresh app yields the same two
        ' names.
        Assert.Equal(mPacked, ExportUploadTests.ImportIntoNewApp(mDir & "/ftp/recipepack/20240105.ecf"))
    End Sub

    <Fact>
    Public Sub ExportObsahu_Tlacitko2_ZapiseTriExportyDvouReceptu()
        Dim mDir = ExportUploadTests.NewApp(2, True)
        ' Webové kategorie správce mají rID od 90.
        AuxiliaryFunction.ExecuteSQL("INSERT INTO Category (rID, rCategory, rParent_ID, rPositions) VALUES (90, 'CAT00001', 0, 2)")
        AuxiliaryFunction.ExecuteSQL("UPDATE Recipe SET rAdminSending = 1, rCategory_ID = 90")
        ' Šablona na více řádků s cestou k obrázkům: obrázek receptu se zkopíruje vedle souborů.
        File.AppendAllText(mDir & "/Templates/Export/NKucharka-obsahAllName.txt.cfg", vbCrLf & "Picturepath=Pictures" & vbCrLf)
        File.WriteAllText(mDir & "/Pictures/Main/T1.jpg", "obrázek")
        AuxiliaryFunction.ExecuteSQL("UPDATE Recipe SET rPicture = 'T1.jpg' WHERE rID = 'T1'")
        Dim f As New FMain
        ' The test raises Button2's Click through the protected OnClick, because there is no
        ' message loop to deliver a real click.
        GetType(Windows.Forms.Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.Button2, {EventArgs.Empty})
        Assert.Equal({"recipe_n_90_0.txt", "recipe_r_90_0.txt", "recipeexport_0.txt"}, Directory.GetFiles(mDir & "/Temp/Tmp1").Select(Function(s) Path.GetFileName(s)).OrderBy(Function(s) s).ToArray())
        ' Each line holds rID and name, separated by a tab, with CRLF between lines and none after
        ' the last.
        Assert.Equal("T1" & vbTab & "Recept 1" & vbCrLf & "T2" & vbTab & "Recept 2", File.ReadAllText(mDir & "/Temp/Tmp1/recipe_n_90_0.txt"))
        Assert.True(File.Exists(mDir & "/Temp/Tmp1/Pictures/T1.jpg"))
    End Sub

End Class

Imports System.Reflection
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' Start and end of the program around the database: the upgrade of an older data.dnk
''' (databaseupdate=1), the pending executesql.sql, and the state saved at exit and read at the
''' next start.
''' </summary>
Public Class UpgradeTests

    Private Sub Sql(ByVal mSQLText As String, ByVal ParamArray mValues() As Object)
        Assert.True(Firebird.OpenSQLConnection(""))
        Using c As New FbCommand(mSQLText, Firebird.myConnection)
            For i = 0 To mValues.Length - 1
                c.Parameters.AddWithValue("@p" & i, mValues(i))
            Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>Runs mAction; each modal window it opens (a message box) is answered with mAnswer. Returns their titles.</summary>
    Private Function Answering(ByVal mAnswer As DialogResult, ByVal mAction As Action) As List(Of String)
        Dim mTitles As New List(Of String)
        Using mTimer As New Timer With {.Interval = 50}
            AddHandler mTimer.Tick, Sub()
                                        For Each d As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                            If d.Modal Then mTitles.Add(d.Text) : d.DialogResult = mAnswer : d.Close()
                                        Next
                                    End Sub
            mTimer.Start()
            mAction()
        End Using
        Return mTitles
    End Function

    ''' <summary>A new My.Forms.FMain, the instance SetSettingsApp reads the grid style and window size from.</summary>
    Private Function NewMainForm() As FMain
        Dim mForms = GetType(FMain).Assembly.GetType("eKucharka.My.MyProject").GetProperty("Forms", BindingFlags.Static Or BindingFlags.NonPublic).GetValue(Nothing)
        Dim p = mForms.GetType().GetProperty("FMain")
        p.SetValue(mForms, Nothing)
        Return p.GetValue(mForms)
    End Function

    <Fact>
    Public Sub IsUpdatedDatabase_StarsiVerzeAnoStejnaNe()
        TestDb.NewDatabase()
        Dim v = GetType(Firebird).Assembly.GetName().Version
        Main.App.DataVersion = v.Major & v.Minor
        Sql("UPDATE Settings SET ValueN = @p0 WHERE NameN = 'eDataVersion'", CStr(Main.App.DataVersion - 1))
        Assert.True(IsUpdatedDatabase())
        Sql("UPDATE Settings SET ValueN = @p0 WHERE NameN = 'eDataVersion'", CStr(Main.App.DataVersion))
        Assert.False(IsUpdatedDatabase())
    End Sub

    ''' <summary>
    ''' A Firebird data.dnk older than version 20, or newer than the program's, is refused: after the
    ''' dated backup the user's file goes back in place with its recipe, calendar entry and shopping
    ''' list. Versions 20 to 22 are read through OLE DB (Access), which Mono lacks; from 23 on nothing
    ''' is copied.
    ''' </summary>
    <Fact>
    Public Sub Upgrade_PrilisStaraDatabazeSeOdmitneAVratiSe()
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        Dim v = GetType(Firebird).Assembly.GetName().Version
        Main.App.DataVersion = v.Major & v.Minor
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.int"), Main.App.Path & "\data.int")
        Directory.CreateDirectory(Main.App.Path & "\Backup")
        Directory.CreateDirectory(Main.App.Path & "\Temp\Tmp1")
        SetINIFile(Main.App.Path & "\eKucharka.ini", "databaseupdate", "1")
        Sql("INSERT INTO Recipe (rID, rName, rCategory_ID) VALUES (@p0, @p1, @p2)", "R1", "Koláč", 2)
        Sql("INSERT INTO Callendar (rID, rParentID, rDate) VALUES (@p0, @p1, @p2)", 1, "R1", 45000)
        Sql("INSERT INTO ShoppingList (rID, rName) VALUES (@p0, @p1)", 1, "Nákup")
        Sql("UPDATE Settings SET ValueN = @p0 WHERE NameN = 'eDataVersion'", "19")
        Assert.True(IsUpdatedDatabase())

        Assert.Equal({CStr(Lng("DAT00008")), CStr(Lng("ERR00028"))}, Upgrade())
        Assert.Single(Directory.GetFiles(Main.App.Path & "\Backup", "*.dnk"))
        Assert.Equal("19", SelectSQL("SELECT ValueN FROM Settings WHERE NameN = 'eDataVersion'"))
        Assert.Equal("Koláč", SelectSQL("SELECT rName FROM Recipe WHERE rID = 'R1'"))
        Assert.Equal("R1", SelectSQL("SELECT rParentID FROM Callendar WHERE rID = 1"))
        Assert.Equal("Nákup", SelectSQL("SELECT rName FROM ShoppingList WHERE rID = 1"))
        Assert.Equal("1", GetINIFile(Main.App.Path & "\eKucharka.ini", "databaseupdate", ""))

        ' A file from a newer program goes back in place too.
        Sql("UPDATE Settings SET ValueN = @p0 WHERE NameN = 'eDataVersion'", CStr(Main.App.DataVersion + 1))
        Assert.Equal({CStr(Lng("ERR00011"))}, Upgrade())
        Assert.Equal("Koláč", SelectSQL("SELECT rName FROM Recipe WHERE rID = 'R1'"))
    End Sub

    ''' <summary>As PripojeniTabulky: update mode, then MojeTrida.ZahajeniUpdate on its own thread; returns the message titles.</summary>
    Private Function Upgrade() As String()
        Dim mTitles As List(Of String) = Nothing, mError As Exception = Nothing
        RezimKucharky = 1
        Try
            Dim t As New Threading.Thread(Sub()
                                              Try
                                                  mTitles = Answering(DialogResult.OK, AddressOf New GlobalProcedurs.MojeTrida().ZahajeniUpdate)
                                              Catch ex As Exception
                                                  mError = ex
                                              End Try
                                          End Sub)
            t.Start()
            Assert.True(t.Join(60000))
        Finally
            RezimKucharky = 0
        End Try
        Assert.Null(mError)
        Return mTitles.ToArray()
    End Function

    <Fact>
    Public Sub ExecuteSQLFromFile_PoPotvrzeniProvedeRadkyASmazeSoubor()
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        Dim mFile = Main.App.Path & "\executesql.sql"
        File.WriteAllText(mFile, "INSERT INTO ShoppingList (rID, rName) VALUES (7, 'Nákup')" & vbCrLf &
                                 "UPDATE Settings SET ValueN = '5' WHERE NameN = 'eRemindCallendar'" & vbCrLf, EncodeWin)

        Answering(DialogResult.No, AddressOf ExecuteSQLFromFile)
        Assert.True(File.Exists(mFile))
        Assert.Equal("", SelectSQL("SELECT rName FROM ShoppingList WHERE rID = 7"))

        Assert.Equal({CStr(Lng("GLO00007")), CStr(Lng("GLO00015"))}, Answering(DialogResult.Yes, AddressOf ExecuteSQLFromFile).ToArray())
        Assert.Equal("Nákup", SelectSQL("SELECT rName FROM ShoppingList WHERE rID = 7"))
        Assert.Equal("5", NactiNastaveni("eRemindCallendar", ""))
        Assert.False(File.Exists(mFile))
    End Sub

    ''' <summary>
    ''' FMain_FormClosing (SetSettingsApp) saves what the user changed; the next start's
    ''' GetSettingsApp and NacteniMainu give it back, and FMain_Load reads the window size from the
    ''' ini. In update mode (RezimKucharky=1) closing saves nothing.
    ''' </summary>
    <Fact>
    Public Sub Konec_UlozenyStavVratiDalsiStart()
        TestDb.NewDatabase()
        InitializeLanguage("czech", 0)
        Main.App.Language = "czech"
        Dim mIni = Main.App.Path & "\eKucharka.ini"
        Dim mClosing = GetType(Form).GetMethod("OnFormClosing", BindingFlags.NonPublic Or BindingFlags.Instance)
        Dim mConstraint = "A.rRating = 3"

        ' Start (FMain_Load), then the user's changes.
        GetSettingsApp()
        Dim f = NewMainForm()
        f.NacteniMainu()
        f.FSGridStyle.SelectedIndex = 2
        f.Width = 900
        f.Height = 650
        f.FSplitH.SplitterDistance = 250
        f.FGrid.Columns(3).Width = 175
        f.FCCheck.Checked = True
        Main.App.DefaultRazeni = "A.rTime"
        Main.App.DefaultRazeniSmer = "DESC"
        Main.App.DefaultOmezeni = mConstraint
        mClosing.Invoke(f, {New FormClosingEventArgs(CloseReason.UserClosing, False)})

        ' Next start, in FMain_Load's order: settings, window size from the ini, NacteniMainu.
        Main.App = New Main.SetingsEK With {.Path = Main.App.Path, .Language = "czech"}
        GetSettingsApp()
        f = NewMainForm()
        f.Width = GetINIFile(mIni, "WindowWidth")
        f.Height = GetINIFile(mIni, "WindowHeight")
        f.NacteniMainu()
        Assert.Equal(175, f.FGrid.Columns(3).Width)
        Assert.True(f.FCCheck.Checked)
        Assert.Equal(250, f.FSplitH.SplitterDistance)
        Assert.Equal({"A.rTime", "DESC", mConstraint}, {Main.App.DefaultRazeni, Main.App.DefaultRazeniSmer, Main.App.DefaultOmezeni})
        Assert.Equal({"0", "900", "650"}, {GetINIFile(mIni, "WindowState"), CStr(f.Width), CStr(f.Height)})

        RezimKucharky = 1
        Try
            f.Width = 700
            mClosing.Invoke(f, {New FormClosingEventArgs(CloseReason.UserClosing, False)})
        Finally
            RezimKucharky = 0
        End Try
        Assert.Equal("900", GetINIFile(mIni, "WindowWidth"))
    End Sub

End Class

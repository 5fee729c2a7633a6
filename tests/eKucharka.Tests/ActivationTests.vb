Imports System.Reflection
Imports System.Windows.Forms
Imports FirebirdSql.Data.FirebirdClient

''' <summary>
''' The prepaid recipe updates (table Activation, months as yyyyMM) and the timed checks after the start.
''' No code is made or decoded: each test inserts the periods it needs.
''' </summary>
Public Class ActivationTests

    Private Shared Function Month(ByVal mAdd As Integer) As Integer
        Return CInt(Format(Now.AddMonths(mAdd), "yyyyMM"))
    End Function

    Private Shared Sub AddPeriod(ByVal mFrom As Integer, ByVal mTo As Integer, ByVal mBlocked As Integer)
        Assert.True(Firebird.OpenSQLConnection())
        Using mCommand As New FbCommand("INSERT INTO Activation (rPeriodFrom, rPeriodTo, rIsBlocked) VALUES (@p0, @p1, @p2)", Firebird.myConnection)
            mCommand.Parameters.AddWithValue("@p0", mFrom)
            mCommand.Parameters.AddWithValue("@p1", mTo)
            mCommand.Parameters.AddWithValue("@p2", mBlocked)
            mCommand.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>PaidUpdateRecipes (the pack import at start) and FActivate's state label agree on each kind of period.</summary>
    <Fact>
    Public Sub PaidOnlyInCurrentUnblockedPeriod()
        TestDb.NewDatabase()
        Main.App.OriginalSysDate = Format(Now, "yyyyMM")
        Using mForm As New FActivate
            Dim mState = Function() As Boolean
                             mForm.LoadActivateInformation()
                             Assert.Equal(Functions.PaidUpdateRecipes(), mForm.Text_ActivationState.ForeColor = System.Drawing.Color.Green)
                             Return Functions.PaidUpdateRecipes()
                         End Function

            Assert.False(mState())
            AddPeriod(Month(-14), Month(-2), 0)
            Assert.False(mState())
            AddPeriod(Month(-1), Month(11), 1)
            Assert.False(mState())
            AddPeriod(Month(0), Month(0), 0)
            Assert.True(mState())

            ' The details list every period.
            mForm.mLoadActivations()
            Assert.Equal(3, mForm.FGridActivate.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CopyLink_PutsEkIdOnClipboard()
        Main.App.Ekucharka_ID = "02FC0000000112345"
        Using mForm As New FActivate
            GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mForm.LinkLabel2, {New LinkLabelLinkClickedEventArgs(mForm.LinkLabel2.Links(0))})
        End Using
        Assert.Equal("02FC0000000112345", Clipboard.GetText())
    End Sub

    ''' <summary>The licence server's refusal (here an unreachable proxy) adds nothing and leaves no recpaid.dat.</summary>
    <Fact>
    Public Sub RefusedAutoActivate_ChangesNothing()
        Dim mDir = TestDb.NewDatabase()
        AddPeriod(Month(-14), Month(-2), 1)
        Dim mProxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:9")
        Try
            Functions.AutoActivate(False)
        Finally
            Net.WebRequest.DefaultWebProxy = mProxy
        End Try
        Assert.Equal("1", Firebird.SelectSQL("SELECT count(*) FROM Activation"))
        Assert.Equal("1", Firebird.SelectSQL("SELECT rIsBlocked FROM Activation"))
        Assert.False(File.Exists(mDir & "/recpaid.dat"))
    End Sub

    ''' <summary>The reminder of FTUpdate_Tick: a planned recipe within eRemindCallendar days.</summary>
    <Fact>
    Public Sub CallendarTry_FindsRecipeForTomorrow()
        TestDb.NewDatabase()
        GlobalProcedurs.eAddRecipeToCallendar(Now.AddDays(1), 1, "R1")

        Main.CallendarTry()
        Assert.False(Main.mBackPicture(2))

        GlobalProcedurs.UlozNastaveni("eRemindCallendar", "1")
        Main.CallendarTry()
        Assert.True(Main.mBackPicture(2))
        Assert.Equal(Functions.eIntegerToDate(Functions.eDateToInteger(Now.AddDays(1))), Main.mBackbroundLabel2Text)
    End Sub

    ''' <summary>
    ''' The start as a user runs it (FMain_Load, which a test cannot call): the expiry sweep blocks a period
    ''' that ended long ago and keeps the current one; then the pack named on the command line is copied into
    ''' New_recipes, which tells the test the sweep is done. The licence server is an unreachable proxy.
    ''' </summary>
    <Fact>
    Public Sub Start_BlocksExpiredPeriod()
        Dim mDir = TestDb.NewDatabase()
        Dim mBin = AppDomain.CurrentDomain.BaseDirectory
        AddPeriod(Month(-14), Month(-2), 0)
        AddPeriod(Month(-1), Month(11), 0)
        Firebird.CloseSQLConnection()

        ' The program beside the database and its folders (TestDb); Firebird's client link stays in the
        ' test's folder, the working folder.
        For Each mFile In Directory.GetFiles(mBin, "*.*")
            If Not (mFile.EndsWith(".so") Or Path.GetFileName(mFile).StartsWith("eKucharka.Tests")) Then File.Copy(mFile, Path.Combine(mDir, Path.GetFileName(mFile)), True)
        Next
        Dim mPack = Path.Combine(mDir, "Given.ecf")
        File.WriteAllText(mPack, "EC")

        Dim mStart As New ProcessStartInfo("mono", """" & Path.Combine(mDir, "eKucharka.exe") & """ """ & mPack & """")
        mStart.UseShellExecute = False
        mStart.WorkingDirectory = mBin
        mStart.EnvironmentVariables("http_proxy") = "http://127.0.0.1:9"
        Using mProgram = Process.Start(mStart)
            Dim mLimit = Now.AddSeconds(60)
            Do Until File.Exists(Path.Combine(mDir, "New_recipes", "Given.ecf")) Or Now > mLimit
                Threading.Thread.Sleep(200)
            Loop
            mProgram.Kill()
            mProgram.WaitForExit()
        End Using

        Assert.True(File.Exists(Path.Combine(mDir, "New_recipes", "Given.ecf")))
        Assert.Equal({"1", "0"}, Firebird.SelectSQLArray("SELECT rIsBlocked FROM Activation ORDER BY rPeriodTo"))
    End Sub

End Class

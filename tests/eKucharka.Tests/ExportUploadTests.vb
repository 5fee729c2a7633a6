Imports System.Net
Imports System.Windows.Forms

''' <summary>
''' Export označených receptů do souboru (tlačítko Export v hlavním okně) a odeslání vlastních receptů
''' na FTP server na pozadí po startu (FMainWorker → SendRecipe).
''' </summary>
Public Class ExportUploadTests

    ''' <summary>Čistá databáze se složkami z Inicializace a neodeslanými recepty T1..Tn.</summary>
    Friend Shared Function NewApp(ByVal mCount As Integer, Optional ByVal mEKAdmin As Boolean = False) As String
        Main.App = New SetingsEK
        Dim mDir = TestDb.NewDatabase()
        For Each mSub In {"\Sendrecipes", "\Pictures", "\Pictures\Main", "\Pictures\Author", "\Pictures\Ingredient", "\Temp", "\Temp\Tmp1", "\Temp\Tmp2", "\Temp\Tmp3"}
            Functions.CreateAdresar(mDir & mSub)
        Next
        Main.App.PicturesPath = "Pictures"
        Main.App.Ekucharka_ID = "EKTEST"
        Main.App.EKAdmin = mEKAdmin
        For i = 1 To mCount
            Assert.Equal(0, Functions.eQuickSaveRecipe("T" & i, {"rName", "rProcedure", "rCategory_ID", "rSending"}, {"Recept " & i, "Postup " & i, "2", "0"}, Nothing, Nothing, "", False, ""))
        Next
        Return mDir
    End Function

    ''' <summary>Načte soubor .ecf do nové uživatelské databáze jako eImportPackage; vrátí názvy receptů.</summary>
    Friend Shared Function ImportIntoNewApp(ByVal mEcf As String) As String
        Dim mCopy = Path.Combine(Path.GetTempPath(), Path.GetFileName(mEcf))
        File.Copy(mEcf, mCopy, True)
        NewApp(0)
        Dim mUnzipped = Functions.eUnZipFile(mCopy, "\Temp\Tmp1", True)
        File.Delete(mCopy)
        Assert.NotEqual("", mUnzipped)
        Assert.True(Functions.eImportRecipeFile(mUnzipped & "recipes.ecd", 0, 0, 0, 0, 0, 0, 0, Path.GetFileName(mEcf)))
        Return String.Join(", ", Firebird.SelectSQLArray("SELECT rName FROM Recipe ORDER BY rName"))
    End Function

    ''' <summary>
    ''' Náhradní FTP server (Debian python3-pyftpdlib) s právem zápisu nad mRoot na volném portu; eKucharka.ini
    ''' (klíč ftpserver) na něj ukazuje.
    ''' </summary>
    Friend Shared Function StartFtp(ByVal mRoot As String) As Process
        Dim mListener As New Sockets.TcpListener(IPAddress.Loopback, 0)
        mListener.Start()
        Dim mPort = CType(mListener.LocalEndpoint, IPEndPoint).Port
        mListener.Stop()
        SetINIFile(Main.App.Path & "\eKucharka.ini", "ftpserver", "127.0.0.1:" & mPort)
        Dim mFtp = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & mPort & " -w -d " & mRoot) With {.UseShellExecute = False, .RedirectStandardError = True})
        mFtp.BeginErrorReadLine()
        For i = 1 To 100
            Try
                Using New Sockets.TcpClient("127.0.0.1", mPort)
                End Using
                Return mFtp
            Catch
                Threading.Thread.Sleep(100)
            End Try
        Next
        Return mFtp
    End Function

    <Fact>
    Public Sub Export_DvaOznaceneRecepty_SouborSeNacteZpet()
        Dim mDir = NewApp(3)
        Dim f As New FMain
        f.FGrid.Rows.Add("T1", True)
        f.FGrid.Rows.Add("T2", False)
        f.FGrid.Rows.Add("T3", True)
        Directory.CreateDirectory(mDir & "/export")

        ' Jako ButtonTool_Export_Click po volbě souboru v dialogu.
        eSetSelect(f.FGrid)
        Assert.Equal("True", f.mExportRecipes(mDir & "/export/moje recepty.ecf"))

        Assert.Equal({"moje recepty.ecf"}, Directory.GetFiles(mDir & "/export").Select(Function(s) Path.GetFileName(s)).ToArray())
        Assert.Equal("Recept 1, Recept 3", ImportIntoNewApp(mDir & "/export/moje recepty.ecf"))
    End Sub

    <Fact>
    Public Sub SendRecipe_NaPozadi_NahrajeAOznaciOdeslane_PoChybeZustanouNeodeslane()
        Dim mDir = NewApp(2)
        Dim f As New FMain
        Directory.CreateDirectory(mDir & "/ftp/incoming")
        SetINIFile(Main.App.Path & "\eKucharka.ini", "ftpserver", "127.0.0.1:1")

        ' Server nedostupný: recepty zůstanou neodeslané.
        RunStartWorker(f)
        Assert.Equal("0", Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE rSending = 1"))

        ' Při dalším startu se server ozve.
        Dim mFtp = StartFtp(mDir & "/ftp")
        Try
            RunStartWorker(f)
        Finally
            mFtp.Kill()
        End Try
        Dim mUploaded = Directory.GetFiles(mDir & "/ftp/incoming")
        Assert.Single(mUploaded)
        Assert.Matches("^EKTEST\d{14}00\.ecf$", Path.GetFileName(mUploaded(0)))
        Assert.Equal("2", Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE rSending = 1"))
        Assert.Equal("Recept 1, Recept 2", ImportIntoNewApp(mUploaded(0)))
    End Sub

    ''' <summary>
    ''' Spustí FMainWorker jako FMain_Load a počká na jeho konec (online kontroly FTUpdate se nespouštějí).
    ''' Konec hlásí worker přes synchronizační kontext vlákna. WindowsFormsSynchronizationContext v Monu
    ''' posílá do vlákna, které ho vytvořilo první, a to nemusí být vlákno tohoto testu (xunit jich
    ''' střídá víc); prostý kontext ohlásí konec z fondu vláken.
    ''' </summary>
    Private Sub RunStartWorker(ByVal f As FMain)
        Dim mContext = Threading.SynchronizationContext.Current
        Threading.SynchronizationContext.SetSynchronizationContext(New Threading.SynchronizationContext())
        ' Runs after the window's own RunWorkerCompleted handler, which starts FTUpdate on the pool thread.
        Dim mDone As New Threading.ManualResetEvent(False)
        AddHandler f.FMainWorker.RunWorkerCompleted, Sub() mDone.Set()
        Try
            f.FMainWorker.RunWorkerAsync()
            Dim mLimit = Now.AddSeconds(90)
            Do While Not mDone.WaitOne(0) And Now < mLimit
                Application.DoEvents()
            Loop
        Finally
            Threading.SynchronizationContext.SetSynchronizationContext(mContext)
        End Try
        Assert.False(f.FMainWorker.IsBusy)
        f.FTUpdate.Stop()
    End Sub

End Class

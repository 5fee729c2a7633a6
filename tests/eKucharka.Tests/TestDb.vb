' The program keeps one connection in the Firebird module, so tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A fresh database for each test, made from data.int, which the build makes from the shipped
''' 001_eKucharka/db/data.sql and copies here together with eKucharka.ini and the program's folders
''' of language files, templates and pages, and the E-number list.
''' </summary>
Module TestDb
    Private mLastDir As String

    ''' <summary>
    ''' Puts data.dnk (a copy of data.int) and eKucharka.ini into a new temporary folder and points
    ''' the program at it as Main.PripojeniTabulky does; the next Firebird call opens it. The folder
    ''' of the previous call is deleted. Returns the folder.
    ''' </summary>
    Function NewDatabase() As String
        Dim mBin = AppDomain.CurrentDomain.BaseDirectory
        ' The program runs in the Czech culture (README), so the tests do too.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("cs-CZ")
        StopMainWindowTimers()
        Firebird.CloseSQLConnection()
        If mLastDir IsNot Nothing Then Directory.Delete(mLastDir, True)
        mLastDir = Path.Combine(Path.GetTempPath(), "eKucharka.Tests." & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(mLastDir)
        File.Copy(Path.Combine(mBin, "data.int"), Path.Combine(mLastDir, "data.dnk"))
        File.Copy(Path.Combine(mBin, "eKucharka.ini"), Path.Combine(mLastDir, "eKucharka.ini"))
        For Each mFolder In {"Language", "Templates", "Html", "Help"}
            My.Computer.FileSystem.CopyDirectory(Path.Combine(mBin, mFolder), Path.Combine(mLastDir, mFolder))
        Next
        File.Copy(Path.Combine(mBin, "Ecka.txt"), Path.Combine(mLastDir, "Ecka.txt"))
        ' Mono finds the native client through the libfbembed.so link in the current folder.
        Environment.CurrentDirectory = mBin
        Main.App.Path = mLastDir
        Firebird.Database = Main.App.Path & "\data.dnk"
        Return mLastDir
    End Function

    ''' <summary>
    ''' Stops the timers of the main windows that earlier tests left behind (FTView, restarted even
    ''' by a grid cleared at Dispose). Mono keeps WinForms timers per thread and fires them in the
    ''' next message loop of that thread, so a preview timer would otherwise run in a later test, on
    ''' its data. Mono's X11 driver holds them in each thread queue's timer_list.
    ''' </summary>
    Private Sub StopMainWindowTimers()
        Const mFlags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim mDriver = GetType(Windows.Forms.Form).Assembly.GetType("System.Windows.Forms.XplatUIX11")
        Dim mQueues As Hashtable = mDriver?.GetField("MessageQueues", mFlags)?.GetValue(Nothing)
        If mQueues Is Nothing Then Exit Sub
        For Each mQueue In mQueues.Values.Cast(Of Object).ToArray()
            Dim mTimers As ArrayList = mQueue.GetType().GetField("timer_list", mFlags).GetValue(mQueue)
            For Each mTimer As Windows.Forms.Timer In mTimers.ToArray()
                Dim mTick As [Delegate] = GetType(Windows.Forms.Timer).GetField("Tick", mFlags).GetValue(mTimer)
                If mTick IsNot Nothing AndAlso mTick.GetInvocationList().Any(Function(d) TypeOf d.Target Is FMain) Then mTimer.Stop()
            Next
        Next
    End Sub
End Module

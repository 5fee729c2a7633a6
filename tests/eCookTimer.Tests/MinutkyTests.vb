Public Class MinutkyTests

    <Fact>
    Public Sub Odpocet_ZeTriSekundDoNuly()
        ' The program reads ekMinutka.ini beside the running exe, which under dotnet test is the
        ' test host, not this folder; without it GetINIFile would stop at a MsgBox.
        Dim mIni = Path.Combine(Application.StartupPath, "ekMinutka.ini")
        Dim mNovy = Not File.Exists(mIni)
        If mNovy Then File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ekMinutka.ini"), mIni)

        Try
            Dim f As New FMain
            f.Show()
            f.Num_Minuty.Value = 0
            f.Num_Sekundy.Value = 3
            f.Button_Start.PerformClick()
            Assert.True(f.Timer_Odpocet.Enabled)

            ' Raises the form's own Timer.Tick, as the message loop would each second.
            Dim onTick = GetType(Timer).GetMethod("OnTick", BindingFlags.NonPublic Or BindingFlags.Instance)
            onTick.Invoke(f.Timer_Odpocet, {EventArgs.Empty})
            Assert.Equal("00:02", f.Label_Cas.Text)
            onTick.Invoke(f.Timer_Odpocet, {EventArgs.Empty})
            onTick.Invoke(f.Timer_Odpocet, {EventArgs.Empty})

            Assert.Equal("00:00", f.Label_Cas.Text)
            Assert.False(f.Timer_Odpocet.Enabled)
            f.Close()
        Finally
            If mNovy Then File.Delete(mIni)
        End Try
    End Sub

    <Fact>
    Public Sub Ini_ZapisACteni()
        Dim mFile = Path.GetTempFileName()
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ekMinutka.ini"), mFile, True)

        SetINIFile(mFile, "alarmfile", "/tmp/budík.wav")
        SetINIFile(mFile, "ontop", "0")

        Assert.Equal("/tmp/budík.wav", GetINIFile(mFile, "alarmfile", "x"))
        Assert.Equal("0", GetINIFile(mFile, "ontop", "1"))
        Assert.Equal("vychozi", GetINIFile(mFile, "nazev", "vychozi"))
        File.Delete(mFile)
    End Sub
End Class

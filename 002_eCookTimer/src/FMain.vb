''' <summary>
''' A countdown window. Start copies minutes and seconds from Num_Minuty and Num_Sekundy into
''' mValueMinute and mValueSecond, and each Timer_Odpocet tick takes one second off and redraws
''' Label_Cas as mm:ss. At 00:00 the tick stops the timer and plays the alarm file named in
''' ekMinutka.ini. One button toggles between starting and stopping, and the title and the
''' always-on-top setting are set at load.
''' </summary>
Public Class FMain

    Private Sub FMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Same default and test as FSettings_Load: any value other than "1" leaves the window normal.
        Me.TopMost = (GetINIFile(Application.StartupPath & "\ekMinutka.ini", "ontop", "1") = "1")
        If mName <> "" Then
            Me.Text = "Minutky (" & mName & ")"
        Else
            Me.Text = "Minutky"
        End If
    End Sub

    ' *************************************************************************************************************************************
    Private Sub Button_Start_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Start.Click
        ' Stopping keeps the remaining count, but the next Start reloads it from the spinners, so
        ' this resets rather than pauses.
        If Timer_Odpocet.Enabled Then
            Timer_Odpocet.Stop()
            Button_Start.Text = "&Start"
        Else
            mValueMinute = Num_Minuty.Value
            mValueSecond = Num_Sekundy.Value
            ZobrazCas()
            Timer_Odpocet.Start()
            Button_Start.Text = "S&top"
        End If
    End Sub

    Private Sub Timer_Odpocet_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Odpocet.Tick
        ' The count borrows across minutes, so 1:00 becomes 0:59. At 0:00 nothing is decremented.
        If mValueSecond > 0 Then
            mValueSecond = mValueSecond - 1
        ElseIf mValueMinute > 0 Then
            mValueMinute = mValueMinute - 1
            mValueSecond = 59
        End If
        ZobrazCas()

        ' If the count starts at 0:00, the first tick already stops the timer and rings.
        If mValueMinute = 0 And mValueSecond = 0 Then
            Timer_Odpocet.Stop()
            Button_Start.Text = "&Start"
            PlayWav(GetINIFile(Application.StartupPath & "\ekMinutka.ini", "alarmfile", Application.StartupPath & "\minutky.wav"))
        End If
    End Sub

    Private Sub ZobrazCas()
        Label_Cas.Text = DoplnMisto(mValueMinute, 2) & ":" & DoplnMisto(mValueSecond, 2)
    End Sub

    Private Sub Button_Nastaveni_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Nastaveni.Click
        FSettings.ShowDialog()
    End Sub
End Class

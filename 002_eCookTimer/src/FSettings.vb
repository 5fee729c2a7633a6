''' <summary>
''' Edits the timer's settings. On load it fills the dialog from ekMinutka.ini in the program folder
''' and from the shared mName. On OK it writes the alarm path and the on-top flag back to that file,
''' and applies the flag and the name directly to FMain. Cancel closes without writing anything. The
''' name is held only in mName and is not stored in the file.
''' </summary>
Public Class FSettings

    Private Sub Button_Storno_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Storno.Click
        Me.Close()
    End Sub

    ' *************************************************************************************************************************************
    Private Sub FSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the file or the key is missing, or the stored value is empty, the path falls back to
        ' minutky.wav beside the program. A missing file also brings up an error box on each read.
        Text_Alarm.Text = GetINIFile(Application.StartupPath & "\ekMinutka.ini", "alarmfile", Application.StartupPath & "\minutky.wav")

        ' A missing key counts as checked. Any stored value other than "1" leaves the box
        ' unchecked.
        If GetINIFile(Application.StartupPath & "\ekMinutka.ini", "ontop", "1") = "1" Then
            Me.Check_OnTop.CheckState = CheckState.Checked
        Else
            Me.Check_OnTop.CheckState = CheckState.Unchecked
        End If

        Text_Ukon.Text = mName
    End Sub

    ' *************************************************************************************************************************************
    Private Sub Button_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_OK.Click
        ' SetINIFile only rewrites lines that already exist, so a key that is absent from the file
        ' is not saved, although FMain still changes.
        SetINIFile(Application.StartupPath & "\ekMinutka.ini", "alarmfile", Text_Alarm.Text)

        If Check_OnTop.CheckState = CheckState.Checked Then
            FMain.TopMost = True
            SetINIFile(Application.StartupPath & "\ekMinutka.ini", "ontop", "1")
        Else
            FMain.TopMost = False
            SetINIFile(Application.StartupPath & "\ekMinutka.ini", "ontop", "0")
        End If

        mName = Text_Ukon.Text
        If mName <> "" Then
            FMain.Text = "Minutky (" & mName & ")"
        Else
            FMain.Text = "Minutky"
        End If

        Me.Close()
    End Sub

    Private Sub Button_Prochazet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Prochazet.Click
        With OpenFileDialog

            .CheckFileExists = True
            .ShowReadOnly = False
            .Filter = "Zvukové soubory *.wav|*.wav"
            .FilterIndex = 1
            .FileName = "Zvukové soubory WAV"

            If .ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                If .FileName <> "" Then
                    Text_Alarm.Text = .FileName
                Else
                    Text_Alarm.Text = ""
                End If
            End If
        End With
    End Sub
End Class

' Handles the settings dialog's e-mail and backup options: it sends a test message, enables or
' disables controls as the check boxes change, and backs up, restores or clears data. The test
' send puts the form's SMTP values into the shared App settings, then reloads them from stored
' settings, so the test leaves saved configuration unchanged. Backup and restore copy one database
' file, data.dnk or NK_data.dnk depending on App.EKAdmin. Restore closes the SQL connection,
' replaces the file, sets an INI flag and restarts the application.
Imports System.IO
Imports FirebirdSql.Data.FirebirdClient

Partial Public Class FSettings
    Inherits System.Windows.Forms.Form

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        'posílání e-mailem
        If CheckBox_DefaultClient.Checked = True Then
            ' With the default client selected, no address or SMTP fields are checked; the message
            ' goes out through SendDefaultEmailClient with an empty recipient.
            SendDefaultEmailClient("", Lng("SET00057"), Lng("SET00058"), "")
        Else
            ' The test is refused if the address is blank, is only "@" or has no "@", if the
            ' server is blank, or if authorization is on and the user name or password is blank.
            ' An address such as "user@" passes, since only the presence of "@" is tested.
            If Trim(Text_Email.Text) = "" Or Text_Email.Text = "@" Or InStr(Text_Email.Text, "@") = 0 Or Trim(Text_SMTPServer.Text) = "" Or (FCSMTPAutor.Checked = True And (Trim(Text_UserName.Text) = "" Or Trim(Text_Password.Text) = "")) Then
                MsgBox(Lng("SET00037") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
            Else
                ' App holds the settings in effect, so the form's unsaved entries are placed there
                ' for the test send and replaced again by the stored values below.
                App.EmailAdresa = Text_Email.Text
                App.SMTPPasword = Text_Password.Text
                App.SMTPAuthorization = (FCSMTPAutor.CheckState = CheckState.Checked)
                App.SMTPUserName = Text_UserName.Text
                ' The port control's Value is converted to Int32, which rounds any fraction.
                App.SMTPPort = Convert.ToInt32(Text_SMTPPort.Value)
                App.SMTPServer = Text_SMTPServer.Text

                If mSendMail("", Lng("SET00057"), Text_Email.Text, Lng("SET00058") & ".") = True Then
                    MsgBox(Lng("SET00053") & " '" & Text_Email.Text & "'." & vbCrLf & Lng("SET00054") & "." & vbCrLf & vbCrLf & Lng("SET00055") & ".", MsgBoxStyle.Information, Lng("GLO00015"))
                Else
                    MsgBox(Lng("SET00056") & "!" & vbCrLf & Lng("SET00059") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
                End If
                'vrácení původních hodnot
                App.SMTPServer = NactiNastaveni("eSMTPServer", "")
                ' The stored values come back as strings; "25" becomes the port and "0" becomes
                ' False for authorization through implicit conversion.
                App.SMTPPort = NactiNastaveni("eSMTPPort", "25")
                App.SMTPAuthorization = NactiNastaveni("eSMTPAuthorization", "0")
                App.SMTPUserName = NactiNastaveni("eSMTPUserName", "")
                App.SMTPPasword = MyDecodeText(NactiNastaveni("eSMTPPassword", ""))
                App.EmailAdresa = NactiNastaveni("eEmailAddress", "")
            End If
        End If
    End Sub

    Private Sub CheckBox_DefaultClient_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_DefaultClient.CheckedChanged
        ' Checking the default-client box disables every SMTP control; clearing it re-enables
        ' them.
        Label5.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Text_Email.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Label10.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Label11.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        FCSMTPAutor.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Text_SMTPServer.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Text_SMTPPort.Enabled = (CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        ' The credential controls need two conditions: SMTP in use and authorization checked.
        Label12.Enabled = (FCSMTPAutor.Checked = True And CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Label13.Enabled = (FCSMTPAutor.Checked = True And CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Text_UserName.Enabled = (FCSMTPAutor.Checked = True And CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
        Text_Password.Enabled = (FCSMTPAutor.Checked = True And CheckBox_DefaultClient.CheckState = CheckState.Unchecked)
    End Sub

    Private Sub FCSMTPAutor_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCSMTPAutor.CheckedChanged
        ' Only the four credential controls are updated here; the rest follow the default-client
        ' box.
        Label12.Enabled = (FCSMTPAutor.Checked)
        Label13.Enabled = (FCSMTPAutor.Checked)
        Text_UserName.Enabled = (FCSMTPAutor.Checked)
        Text_Password.Enabled = (FCSMTPAutor.Checked)
    End Sub

    Private Sub CheckBox_LocalizeRecipes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_LocalizeRecipes.CheckedChanged
        ' The translation language list is usable only while recipe localization is on.
        Combo_LanguageTranslate.Enabled = CheckBox_LocalizeRecipes.Checked
        Label27.Enabled = CheckBox_LocalizeRecipes.Checked
    End Sub

    Private Sub Combo_Language_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Language.SelectedIndexChanged

        ' Changing the interface language rebuilds the templates straight away.
        InitializeTemplates()

    End Sub

    Private Sub LinkLabel2_LinkClicked_1(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        With SaveFileDialog
            ' The suggested name is today's date in yyyy-MM-dd form, followed by the value
            ' FindFreeFileNumber returns for that base name in the Backup folder, then ".dnk".
            .FileName = Format(Now, "yyyy-MM-dd") & FindFreeFileNumber(App.Path & "\Backup\" & Format(Now, "yyyy-MM-dd"), ".dnk") & ".dnk"
            .InitialDirectory = App.Path & "\Backup\"
            .Title = Lng("SET00078")

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                If .FileName <> "" Then
                    'zkopírovat soubor do nového umístění
                    If App.EKAdmin = False Then
                        ' The third argument overwrites an existing file of the chosen name
                        ' without asking.
                        File.Copy(App.Path & "\data.dnk", .FileName, True)
                    Else
                        File.Copy(App.Path & "\NK_data.dnk", .FileName, True)
                    End If
                    ' The confirmation appears only if the target file exists after the copy.
                    If File.Exists(.FileName) Then
                        MsgBox(Lng("SET00079") & " (" & "'" & .FileName & ")", MsgBoxStyle.Information, Lng("ERR00015"))
                    End If
                End If
            End If
        End With
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Dim s As String

        OpenFileDialog.InitialDirectory = Environment.CurrentDirectory
        OpenFileDialog.Title = Lng("SET00099")
        OpenFileDialog.Filter = LCase(Lng("SET00100")) & " (*.dnk)|*.dnk"
        OpenFileDialog.InitialDirectory = App.Path & "\Backup\"
        OpenFileDialog.FileName = ""
        OpenFileDialog.FilterIndex = 1

        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            s = OpenFileDialog.FileName
            If OpenFileDialog.FileName <> "" Then
                ' The extension test is case-insensitive, so ".DNK" is accepted as well.
                If LCase(Microsoft.VisualBasic.Right(OpenFileDialog.FileName, 4)) = ".dnk" Then
                    If MsgBox(Lng("SET00101") & "!" & vbCrLf & Lng("SET00102") & "?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, Lng("GLO00007")) = MsgBoxResult.Yes Then
                        'zkopírovat soubor do nového umístění
                        MsgBox(Lng("SET00103") & ".", MsgBoxStyle.Information, Lng("GLO00015"))
                        ' The connection is closed before the live database file is deleted and
                        ' replaced.
                        CloseSQLConnection()
                        Dim mDbFile As String = App.Path & "\data.dnk"
                        ' Administrator mode restores into NK_data.dnk rather than data.dnk,
                        ' matching the backup source.
                        If App.EKAdmin = True Then mDbFile = App.Path & "\NK_data.dnk"
                        If File.Exists(mDbFile) Then
                            File.Delete(mDbFile)
                        End If
                        ' File.Copy is called without overwrite, so the existing database file must be
                        ' deleted first or the copy throws.
                        File.Copy(OpenFileDialog.FileName, mDbFile)
                        ' The databaseupdate key is set to 1 in the INI file before the restart.
                        SetINIFile(App.Path & "\eKucharka.ini", "databaseupdate", "1")
                        System.Windows.Forms.Application.Restart()
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        'smazat starší události z diáře
        If MsgBox(Lng("SET00076") & " '" & Format(Now, "dd.MM.yyyy") & "' " & LCase(Lng("SET00077")) & "." & vbCrLf & Lng("SET00073") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
            ' Rows are removed whose rDate is below one less than today's value from
            ' eDateToInteger, with SaveField formatting that number for the SQL text.
            ExecuteSQL("DELETE FROM Callendar WHERE rDate < " & SaveField(eDateToInteger(Now) - 1, 1), "")
        End If

    End Sub

    Private Sub LinkLabel6_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        'smazat historii záloh 
        If MsgBox(Lng("SET00075") & "." & vbCrLf & Lng("SET00073") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
            ' The DELETE has no WHERE clause, so every row of DownloadedPacks is removed once the
            ' user confirms.
            ExecuteSQL("DELETE FROM DownloadedPacks", "")
        End If
    End Sub

End Class

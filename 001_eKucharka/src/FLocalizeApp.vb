''' <summary>
''' Edits a translation table held in a three-column grid (key, editable text, reference text) and
''' writes it out as a language file. Selecting a row loads its text into a detail box, and typing
''' there writes the text back into the grid. Rows whose edited text still equals the reference text
''' are tinted PeachPuff. The filter checkbox and auto-translate both rely on that tint. Saving
''' writes a UTF-8 .lng file under the application's Language folder and clears the edit flag that
''' the close and New prompts check.
''' </summary>
Public Class FLocalizeApp
    ''' <summary>
    ''' Grid row that typing in Text_Detail writes into. It is set only when the selection changes.
    ''' </summary>
    Private mActualRow As Integer
    ''' <summary>
    ''' True while code fills Text_Detail itself, so Text_Detail_TextChanged neither writes that
    ''' text back into the grid nor flags an edit.
    ''' </summary>
    Private mAutoEdit As Boolean = False
    ''' <summary>
    ''' Raised by manual or automatic translation and cleared on load and after a successful save.
    ''' While it is True, closing or starting a new file asks for confirmation first.
    ''' </summary>
    Private mUseEdit As Boolean = False
    Private Sub FLocalizeApp_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saving clears the flag before OK or send closes the form, so those paths close without
        ' this prompt. Answering No cancels the close.
        If mUseEdit = True Then
            If MsgBox(LNG("EDR00056") & "!" & vbCrLf & LNG("SET00073") & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, LNG("GLO00007")) = vbNo Then
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub FLocalizeApp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Controls are localized only while the caption still holds its default text.
        If Text = "_Lokalizace programu" Then
            LokalForm(Me)
            FGridLocalize.Columns(0).HeaderText = "ID"
        End If
        mUseEdit = False
    End Sub
    Private Sub FGridLocalize_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridLocalize.CellValueChanged
        ' A RowIndex of -1 is a header cell and is skipped. For example, if both text columns hold
        ' "Soubor", the whole row turns PeachPuff; once column 1 becomes "File", the row turns
        ' white again.
        If e.RowIndex > -1 Then
            If FGridLocalize.Item(1, e.RowIndex).Value = FGridLocalize.Item(2, e.RowIndex).Value Then
                FGridLocalize.Item(0, e.RowIndex).Style.BackColor = Color.PeachPuff
                FGridLocalize.Item(1, e.RowIndex).Style.BackColor = Color.PeachPuff
                FGridLocalize.Item(2, e.RowIndex).Style.BackColor = Color.PeachPuff
            Else
                FGridLocalize.Item(0, e.RowIndex).Style.BackColor = Color.White
                FGridLocalize.Item(1, e.RowIndex).Style.BackColor = Color.White
                FGridLocalize.Item(2, e.RowIndex).Style.BackColor = Color.White
            End If
        End If
    End Sub
    Private Sub FGridLocalize_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FGridLocalize.SelectionChanged
        ' When mIndexCellGrid returns True, the row in mGridRowIndex becomes the edit target.
        ' mAutoEdit stays True while its text loads, so loading does not count as an edit.
        If mIndexCellGrid(FGridLocalize) = True Then
            mAutoEdit = True
            mActualRow = mGridRowIndex
            Text_Detail.Text = FGridLocalize.Item(1, mGridRowIndex).Value
            mAutoEdit = False
        End If
    End Sub
    Private Sub Text_Detail_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_Detail.TextChanged
        If mAutoEdit = False Then
            ' Line breaks become spaces because the save routine writes each entry as a single
            ' "[key] text" line.
            FGridLocalize.Item(1, mActualRow).Value = ReplacedString(Text_Detail.Text, vbCrLf, " ")
            mUseEdit = True
        End If
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If mfSaveLocalization() = True Then
            Me.Close()
        Else
            MsgBox(LNG("LOC00009") & "!" & vbCrLf & LNG("LOC00010") & ".", MsgBoxStyle.Critical, LNG("ERR00011"))
        End If
    End Sub
    Private Sub Button_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_New.Click
        ' Without mAutoEdit set, clearing Text_Detail would write an empty string into the last
        ' selected row. Copying the reference text into every row makes each row equal again, so
        ' CellValueChanged tints every row PeachPuff.
        If mUseEdit = True Then
            If MsgBox(LNG("EDR00056") & "!" & vbCrLf & LNG("SET00073") & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, LNG("GLO00007")) = vbNo Then Exit Sub
        End If
        mAutoEdit = True
        Text_Detail.Text = ""
        Text_Name.Text = ""
        Combo_Language.SelectedIndex = -1
        For index As Integer = 0 To FGridLocalize.RowCount - 1
            FGridLocalize.Item(1, index).Value = FGridLocalize.Item(2, index).Value
        Next
        Text_Name.Focus()
        mAutoEdit = False
    End Sub
    Private Sub CheckBox_Localize_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox_Localize.CheckedChanged
        ' Checking the box hides white rows, whose text differs from the reference text, and
        ' leaves the PeachPuff rows visible. Unchecking it shows the white rows again.
        If CheckBox_Localize.Checked = True Then
            For i As Integer = 0 To FGridLocalize.RowCount - 1
                If FGridLocalize.Item(1, i).Style.BackColor = Color.White Then
                    FGridLocalize.Rows(i).Visible = False
                End If
            Next
        Else
            For i As Integer = 0 To FGridLocalize.RowCount - 1
                If FGridLocalize.Item(1, i).Style.BackColor = Color.White Then
                    FGridLocalize.Rows(i).Visible = True
                End If
            Next
        End If
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Returns False and writes nothing when no language is chosen. Otherwise it starts with the
    ''' optional name line and walks the rows. Each time the upper-cased three-character key prefix
    ''' changes, it adds a blank line and the heading from mCategoryLanguage. For example, keys
    ''' LOC00009, LOC00010 and ERR00011 give a LOC heading with two entries, a blank line, then an
    ''' ERR heading with one entry.
    ''' </summary>
    Function mfSaveLocalization(Optional ByVal mShoWMessagebox As Boolean = True) As Boolean
        Dim mText As String = ""
        Dim mCategory As String = ""
        If Combo_Language.Text <> "" Then
            If Text_Name.Text <> "" Then mText = Text_Name.Text & vbCrLf
            For i As Integer = 0 To FGridLocalize.RowCount - 1
                If UCase(Strings.Left(FGridLocalize.Item(0, i).Value, 3)) <> mCategory Then
                    mText = mText & vbCrLf & mCategoryLanguage(UCase(Strings.Left(FGridLocalize.Item(0, i).Value, 3))) & vbCrLf
                End If
                mCategory = UCase(Strings.Left(FGridLocalize.Item(0, i).Value, 3))
                mText = mText & "[" & FGridLocalize.Item(0, i).Value & "] " & FGridLocalize.Item(1, i).Value & vbCrLf
            Next
            ' The False argument overwrites any existing file for that language instead of
            ' appending to it.
            My.Computer.FileSystem.WriteAllText(App.Path & "\Language\" & Combo_Language.Text & ".lng", mText, False, Encodeutf8)
            If mShoWMessagebox = True Then
                MsgBox(LNG("LOC00011") & ".", MsgBoxStyle.Information, LNG("ERR00015"))
            End If
            mUseEdit = False
            ' Reloads the language list in FSettings so the saved file can be selected there.
            FSettings.NacteniLanguages()
            mfSaveLocalization = True
        Else
            MsgBox(LNG("LOC00007") & "!", MsgBoxStyle.Critical, LNG("ERR00011"))
            mfSaveLocalization = False
        End If

    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Saves without the confirmation message, then passes the saved file as an attachment to
        ' the default mail client. The form closes whether or not sending succeeded.
        If mfSaveLocalization(False) = True Then
            If SendDefaultEmailClient("localization@mail.example", "Soubor lokalizace - " & Text_Name.Text, "", App.Path & "\Language\" & Combo_Language.Text & ".lng") = False Then
                MsgBox(LNG("SET00056") & "!", MsgBoxStyle.Critical, LNG("ERR00011"))
            End If
            Me.Close()
        Else
            MsgBox(LNG("LOC00009") & "!" & vbCrLf & LNG("LOC00010") & ".", MsgBoxStyle.Critical, LNG("ERR00011"))
        End If
    End Sub
    Private Sub Button_AutoTranslate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AutoTranslate.Click
        If Combo_Language.Text <> "" Then
            With FInfo
                .FProgress.Value = 0
                ' The progress maximum is one more than the row count, and the loop reports each
                ' row index through InfoRepainted.
                .FProgress.Maximum = FGridLocalize.RowCount + 1
                .Show()
                .FInfoText.Text = LNG("LOC00012") & "..."
                FInfo.Refresh()
                For i As Integer = 0 To FGridLocalize.RowCount - 1
                    ' Only rows tinted PeachPuff, judged on the key cell, are sent for
                    ' translation. The reference text has every "&" removed and is passed as
                    ' "czech". Writing the result fires CellValueChanged, which turns the row
                    ' white whenever the translation differs from the reference text.
                    If FGridLocalize.Item(0, i).Style.BackColor = Color.PeachPuff Then
                        FGridLocalize.Item(1, i).Value = mTranslateText(ReplacedString(FGridLocalize.Item(2, i).Value, "&", ""), "czech", Combo_Language.Text)
                        mUseEdit = True
                    End If
                    InfoRepainted(i)
                Next
                .Hide()
            End With
        End If
    End Sub
    Private Sub FGridLocalize_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridLocalize.CellContentClick

    End Sub
    Private Sub Combo_Language_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combo_Language.SelectedIndexChanged
        If Combo_Language.Text <> "" Then
            ' Auto-translate stays disabled for "czech", the source language it translates from.
            ' It is enabled only when the LANGUAGES lookup for that name with rTranslated = 1
            ' returns a non-empty result.
            If Combo_Language.Text = "czech" Or SelectSQL("SELECT rID FROM LANGUAGES WHERE rName = " & SaveField(Combo_Language.Text, 0) & " AND rTranslated = 1") = "" Then
                Button_AutoTranslate.Enabled = False
            Else
                Button_AutoTranslate.Enabled = True
            End If
        Else
            Button_AutoTranslate.Enabled = False
        End If
    End Sub
End Class

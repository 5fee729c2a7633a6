''' <summary>
''' Lets the user change chosen fields of every recipe whose ID is in Main.SelectedIds in one step.
''' Each field on the form has a tick box beside it. Ticking the box enables the field and its
''' caption, and only ticked fields go into the shared UPDATE statement that OK_Button_Click builds.
''' Captions can be clicked to toggle their check boxes, and two buttons tick or clear every box at
''' once. On OK, Validace runs first; the update then runs once per selected ID behind a progress
''' window, failures are counted and reported, and the form closes only when none failed.
''' </summary>
Public Class FMassCorrection

    ''' <summary>
    ''' FTIsOnline can hold a third, indeterminate state. Its text is grayed in that state so it can
    ''' be told apart, and shown black when checked or unchecked.
    ''' </summary>
    Private Sub FTIsOnline_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsOnline.CheckStateChanged
        If FTIsOnline.CheckState = CheckState.Indeterminate Then
            FTIsOnline.ForeColor = Drawing.Color.Gray
        Else
            FTIsOnline.ForeColor = Drawing.Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Ticking CheckBox2 makes the category part of the update. Every CheckBoxN_CheckedChanged
    ''' handler below assigns Enabled from its box state in the same way, so the field of an
    ''' unticked box stays disabled and OK_Button_Click leaves its column out.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        Label2.Enabled = CheckBox2.CheckState = CheckState.Checked
        FTCategory.Enabled = CheckBox2.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        Label3.Enabled = CheckBox3.CheckState = CheckState.Checked
        FTDate.Enabled = CheckBox3.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The tick box decides whether rIsOnlineRecipe is written at all, while FTIsOnline's own state
    ''' decides the value that is written.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        FTIsOnline.Enabled = CheckBox4.CheckState = CheckState.Checked
        Label1.Enabled = CheckBox4.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        Label11.Enabled = CheckBox5.CheckState = CheckState.Checked
        FTWWW1.Enabled = CheckBox5.CheckState = CheckState.Checked
        Label20.Enabled = CheckBox5.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The caption acts as a click target for FTIsOnline. Only the checked state is tested, so an
    ''' indeterminate box becomes checked, and a click never returns the box to indeterminate.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        If FTIsOnline.CheckState = CheckState.Checked Then
            FTIsOnline.CheckState = CheckState.Unchecked
        Else
            FTIsOnline.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Fills the pick lists and sets up the optional controls. Everything inside the If runs only
    ''' while the caption still equals the literal it is compared with. The count line at the end
    ''' runs on every load.
    ''' </summary>
    Private Sub FMassCorrection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Hromadna oprava" Then
            LokalForm(Me)
            ' The tooltip texts for the tick-all and clear-all buttons come from Lng by key, like
            ' the other user-visible strings in this form.
            ToolTip1.SetToolTip(Button1, Lng("MAC00013"))
            ToolTip1.SetToolTip(Button2, Lng("MAC00014"))

            NacteniKategorie(FTCategory, False)
            NacteniSubKategorie(FTSubCategory)
            NacteniHodnoceni(FTRates, False)
            NacteniNarocnosti(FTDifficulty, False)
            NacteniZemi(FTCountry, False)
            ' Each of the three user-defined fields is loaded only when its setting makes it
            ' visible. Its caption, list and tick box follow that setting, so a hidden field
            ' cannot be ticked, and OK_Button_Click also checks Visible before writing it. The
            ' caption text is set even when the field is hidden.
            If Main.App.UserFieldDefVisible1 Then
                NacteniDefPolozek(FTUserItem1, 1)
            End If
            FLUserItem1.Visible = Main.App.UserFieldDefVisible1
            FTUserItem1.Visible = Main.App.UserFieldDefVisible1
            CheckBox16.Visible = Main.App.UserFieldDefVisible1
            FLUserItem1.Text = Main.App.UserFieldDefName1 & ":"

            If Main.App.UserFieldDefVisible2 Then
                NacteniDefPolozek(FTUserItem2, 2)
            End If
            FLUserItem2.Visible = Main.App.UserFieldDefVisible2
            FTUserItem2.Visible = Main.App.UserFieldDefVisible2
            CheckBox17.Visible = Main.App.UserFieldDefVisible2
            FLUserItem2.Text = Main.App.UserFieldDefName2 & ":"

            If Main.App.UserFieldDefVisible3 Then
                NacteniDefPolozek(FTUserItem3, 3)
            End If
            FLUserItem3.Visible = Main.App.UserFieldDefVisible3
            FTUserItem3.Visible = Main.App.UserFieldDefVisible3
            CheckBox18.Visible = Main.App.UserFieldDefVisible3
            FLUserItem3.Text = Main.App.UserFieldDefName3 & ":"

            ' The pack controls are only ever shown here and never hidden, so for a non-admin they
            ' keep whatever visibility they already had.
            If Main.App.EKAdmin Then
                Label21.Visible = True
                FTRecipePack.Visible = True
                CheckBox22.Visible = True
            End If
            NacteniJednotek(FTUnit)
            NacteniJazyku(FTLanguage, False, True)
        End If
        ' UBound gives the last index of the ID array, so one is added to get the count: IDs at
        ' indices 0 to 4 show 5. An empty array, whose UBound is -1, shows 0.
        FLInfo.Text = Lng("MAC00002") & ": " & UBound(Main.SelectedIds) + 1
    End Sub

    ''' <summary>
    ''' The caption toggles FTNotConversion between checked and unchecked, like the FTIsOnline
    ''' caption above.
    ''' </summary>
    Private Sub Label12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        If FTNotConversion.CheckState = CheckState.Checked Then
            FTNotConversion.CheckState = CheckState.Unchecked
        Else
            FTNotConversion.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        FTNotConversion.Enabled = CheckBox1.CheckState = CheckState.Checked
        Label12.Enabled = CheckBox1.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        Label4.Enabled = CheckBox6.CheckState = CheckState.Checked
        FTBodyCount.Enabled = CheckBox6.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        Label10.Enabled = CheckBox7.CheckState = CheckState.Checked
        FTUnit.Enabled = CheckBox7.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        Label5.Enabled = CheckBox8.CheckState = CheckState.Checked
        Label6.Enabled = CheckBox8.CheckState = CheckState.Checked
        FTTime.Enabled = CheckBox8.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox10_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox10.CheckedChanged
        Label7.Enabled = CheckBox10.CheckState = CheckState.Checked
        FTRates.Enabled = CheckBox10.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox12_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox12.CheckedChanged
        Label8.Enabled = CheckBox12.CheckState = CheckState.Checked
        FTDifficulty.Enabled = CheckBox12.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox13_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox13.CheckedChanged
        Label9.Enabled = CheckBox13.CheckState = CheckState.Checked
        FTCountry.Enabled = CheckBox13.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' The user-field tick boxes can only be reached when Load made them visible. They still enable
    ''' or disable the caption and list together.
    ''' </summary>
    Private Sub CheckBox16_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox16.CheckedChanged
        FLUserItem1.Enabled = CheckBox16.CheckState = CheckState.Checked
        FTUserItem1.Enabled = CheckBox16.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox17_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox17.CheckedChanged
        FLUserItem2.Enabled = CheckBox17.CheckState = CheckState.Checked
        FTUserItem2.Enabled = CheckBox17.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox18_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox18.CheckedChanged
        FLUserItem3.Enabled = CheckBox18.CheckState = CheckState.Checked
        FTUserItem3.Enabled = CheckBox18.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' This caption toggle works the same way for FTVerifing, and the next three do so for the
    ''' favourite, bio and error flags.
    ''' </summary>
    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        If FTVerifing.CheckState = CheckState.Checked Then
            FTVerifing.CheckState = CheckState.Unchecked
        Else
            FTVerifing.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        If FTFavourite.CheckState = CheckState.Checked Then
            FTFavourite.CheckState = CheckState.Unchecked
        Else
            FTFavourite.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        If FTIsBio.CheckState = CheckState.Checked Then
            FTIsBio.CheckState = CheckState.Unchecked
        Else
            FTIsBio.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        If FTIsErrorRecipe.CheckState = CheckState.Checked Then
            FTIsErrorRecipe.CheckState = CheckState.Unchecked
        Else
            FTIsErrorRecipe.CheckState = CheckState.Checked
        End If
    End Sub

    Private Sub CheckBox9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        FTVerifing.Enabled = CheckBox9.CheckState = CheckState.Checked
        Label13.Enabled = CheckBox9.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox11_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox11.CheckedChanged
        FTFavourite.Enabled = CheckBox11.CheckState = CheckState.Checked
        Label14.Enabled = CheckBox11.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox14_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox14.CheckedChanged
        FTIsBio.Enabled = CheckBox14.CheckState = CheckState.Checked
        Label15.Enabled = CheckBox14.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox15_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox15.CheckedChanged
        FTIsErrorRecipe.Enabled = CheckBox15.CheckState = CheckState.Checked
        Label16.Enabled = CheckBox15.CheckState = CheckState.Checked
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing is written when Validace fails, and the form stays open for correction.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Validace() Then

            ' i walks the selected IDs. f counts the statements that did not return "OK".
            ' LastSending records whether any ticked column requires rSending to be reset.
            Dim i, f As Integer
            Dim LastSending As Boolean = False
            f = 0

            Dim BB As String
            ' Each ticked box appends "column=value, " in a fixed order. The second argument of
            ' SaveField follows the value kind at each call: 0 for text, 1 for numbers and IDs, 2
            ' for check states, 3 for the date. In a single-line If, the statement after the colon
            ' is also conditional, so LastSending is set only when that box is ticked. The date,
            ' online flag, favourite, user fields and pack do not set it.
            Dim strSql As String = "UPDATE Recipe SET "
            If CheckBox2.CheckState = CheckState.Checked Then strSql = strSql & "rCategory_ID=" & SaveField(eCategoryToID(FTCategory.Text), 1) & ", " : LastSending = True
            If CheckBox3.CheckState = CheckState.Checked Then strSql = strSql & "rDate=" & SaveField(FTDate.Text, 3) & ", "
            If CheckBox4.CheckState = CheckState.Checked Then strSql = strSql & "rIsOnlineRecipe=" & SaveField(FTIsOnline.CheckState = CheckState.Checked, 2) & ", "
            If CheckBox6.CheckState = CheckState.Checked Then strSql = strSql & "rBodyCount=" & SaveField(FTBodyCount.Value, 1) & ", " : LastSending = True
            If CheckBox7.CheckState = CheckState.Checked Then strSql = strSql & "rUnit=" & SaveField(FTUnit.Text, 0) & ", " : LastSending = True
            If CheckBox8.CheckState = CheckState.Checked Then strSql = strSql & "rTime=" & SaveField(FTTime.Value, 1) & ", " : LastSending = True
            If CheckBox9.CheckState = CheckState.Checked Then strSql = strSql & "rVerifing=" & SaveField(FTVerifing.CheckState = CheckState.Checked, 2) & ", " : LastSending = True
            ' Rating, difficulty and subcategory save the list's SelectedIndex after PlusInteger,
            ' not the displayed text. The stored value therefore depends on the item order in
            ' those lists.
            If CheckBox10.CheckState = CheckState.Checked Then strSql = strSql & "rRating=" & SaveField(PlusInteger(FTRates.SelectedIndex), 1) & ", " : LastSending = True
            If CheckBox11.CheckState = CheckState.Checked Then strSql = strSql & "rFavourite=" & SaveField(FTFavourite.CheckState = CheckState.Checked, 2) & ", "
            If CheckBox12.CheckState = CheckState.Checked Then strSql = strSql & "rDifficulty=" & SaveField(PlusInteger(FTDifficulty.SelectedIndex), 1) & ", " : LastSending = True
            If CheckBox13.CheckState = CheckState.Checked Then strSql = strSql & "rCountry_ID=" & SaveField(eCountryToID(FTCountry.Text), 1) & ", " : LastSending = True
            If CheckBox14.CheckState = CheckState.Checked Then strSql = strSql & "rIsBio=" & SaveField(FTIsBio.CheckState = CheckState.Checked, 2) & ", " : LastSending = True
            If CheckBox15.CheckState = CheckState.Checked Then strSql = strSql & "rIsErrorRecipe=" & SaveField(FTIsErrorRecipe.CheckState = CheckState.Checked, 2) & ", " : LastSending = True
            If CheckBox19.CheckState = CheckState.Checked Then strSql = strSql & "rSubCategory_ID=" & SaveField(PlusInteger(FTSubCategory.SelectedIndex), 1) & ", " : LastSending = True
            If CheckBox20.CheckState = CheckState.Checked Then strSql = strSql & "rLanguage=" & SaveField(FTLanguage.Text, 0) & ", " : LastSending = True
            If CheckBox21.CheckState = CheckState.Checked Then strSql = strSql & "rAuthor=" & SaveField(FTAuthor.Text, 0) & ", " : LastSending = True
            ' User fields are written only when the box is ticked and the field is visible. The
            ' slot number 1 to 3 is passed with the text to mConvertUserFieldToInt.
            If CheckBox16.CheckState = CheckState.Checked And FTUserItem1.Visible = True Then strSql = strSql & "rUserItem1_ID=" & SaveField(mConvertUserFieldToInt(FTUserItem1.Text, 1), 1) & ", "
            If CheckBox17.CheckState = CheckState.Checked And FTUserItem2.Visible = True Then strSql = strSql & "rUserItem2_ID=" & SaveField(mConvertUserFieldToInt(FTUserItem2.Text, 2), 1) & ", "
            If CheckBox18.CheckState = CheckState.Checked And FTUserItem3.Visible = True Then strSql = strSql & "rUserItem3_ID=" & SaveField(mConvertUserFieldToInt(FTUserItem3.Text, 3), 1) & ", "
            If CheckBox90.CheckState = CheckState.Checked Then strSql = strSql & "rNote=" & SaveField(FTComment.Text, 0) & ", " : LastSending = True
            If CheckBox22.CheckState = CheckState.Checked Then strSql = strSql & "rPack=" & SaveField(FTRecipePack.Text, 0) & ", "
            ' FI is fetched even when no box is ticked, so the Hide after the If runs in every
            ' case.
            Dim FI As FInfo = My.Forms.FInfo
            ' A statement still equal to the bare prefix means no box was ticked. In that case no
            ' per-recipe statement runs.
            If strSql <> "UPDATE Recipe SET " Then
                If LastSending Then strSql = strSql & "rSending=0, "

                FI.FProgress.Value = 0
                FI.Show()
                FI.FInfoText.Text = Lng("MAC00012") & "..."
                FI.Refresh()

                ' Maximum is the last index, not the count, which matches the i values passed to
                ' InfoRepainted. With 3 IDs the maximum is 2 and i runs 0, 1, 2.
                FI.FProgress.Maximum = UBound(Main.SelectedIds)

                ' The trailing ", " is removed so the SET list is valid: "UPDATE Recipe SET
                ' rTime=30, rSending=0, " becomes "UPDATE Recipe SET rTime=30, rSending=0".
                strSql = RemoveLastSeparator(strSql, ", ")

                ' One statement runs per ID, with the ID quoted as a string in the WHERE clause. A
                ' failure is only counted and the loop carries on, so recipes already updated keep
                ' their changes.
                For i = 0 To UBound(Main.SelectedIds)
                    BB = ExecuteSQL(strSql & " WHERE rID='" & Main.SelectedIds(i) & "'", "")
                    If BB <> "OK" Then f = f + 1
                    InfoRepainted(i)
                Next
            End If
            FI.Hide()
            FI = Nothing
            ' This runs after every validated OK, even when nothing was ticked, and over every row
            ' flagged online, not only the selected ones. Because it follows the loop, a selected
            ' online recipe ends with rSending=1, while an offline one keeps the 0 written above.
            ' Its result is not counted in f.
            ExecuteSQL("UPDATE Recipe SET rSending=1 WHERE rIsOnlineRecipe = 1", "") 'opravime vsechno

            ' After a failure the form stays open with the same ticks, and the message gives the
            ' number of failed recipes.
            If f > 0 Then
                MsgBox(Lng("MAC00010") & "!" & vbCrLf & Lng("EDR00043") & "." & vbCrLf & vbCrLf & Lng("MAC00011") & ": " & f, MsgBoxStyle.Critical, Lng("ERR00012"))
            Else
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Public, so it can also be called from outside the form. It returns False at the first ticked
    ''' field that mItemValidate rejects. Only the category, body count and unit are checked, and a
    ''' field whose box is unticked is never validated.
    ''' </summary>
    Public Function Validace() As Boolean
        Validace = True
        If CheckBox2.CheckState = CheckState.Checked AndAlso Not mItemValidate(FTCategory, "") Then
            Validace = False
        ElseIf CheckBox6.CheckState = CheckState.Checked AndAlso Not mItemValidate(FTBodyCount, "") Then
            Validace = False
        ElseIf CheckBox7.CheckState = CheckState.Checked AndAlso Not mItemValidate(FTUnit, "") Then
            Validace = False
        ElseIf CheckBox2.CheckState = CheckState.Checked AndAlso Not mItemValidate(FTCategory, "") Then
            Validace = False
        End If
    End Function

    Private Sub CheckBox19_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox19.CheckedChanged
        Label17.Enabled = CheckBox19.CheckState = CheckState.Checked
        FTSubCategory.Enabled = CheckBox19.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox20_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox20.CheckedChanged
        Label18.Enabled = CheckBox20.CheckState = CheckState.Checked
        FTLanguage.Enabled = CheckBox20.CheckState = CheckState.Checked
    End Sub

    Private Sub CheckBox21_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox21.CheckedChanged
        Label19.Enabled = CheckBox21.CheckState = CheckState.Checked
        FTAuthor.Enabled = CheckBox21.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' Setting CheckState raises the CheckedChanged handlers above, so ticking every box also
    ''' enables its field. The user-defined boxes are ticked only when their fields are visible,
    ''' which keeps hidden fields out of the update.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        CheckBox2.CheckState = CheckState.Checked
        CheckBox3.CheckState = CheckState.Checked
        CheckBox4.CheckState = CheckState.Checked
        CheckBox5.CheckState = CheckState.Checked
        CheckBox21.CheckState = CheckState.Checked
        CheckBox90.CheckState = CheckState.Checked
        CheckBox1.CheckState = CheckState.Checked
        CheckBox6.CheckState = CheckState.Checked
        CheckBox7.CheckState = CheckState.Checked
        CheckBox8.CheckState = CheckState.Checked
        CheckBox9.CheckState = CheckState.Checked
        CheckBox10.CheckState = CheckState.Checked
        CheckBox11.CheckState = CheckState.Checked
        CheckBox12.CheckState = CheckState.Checked
        CheckBox13.CheckState = CheckState.Checked
        CheckBox14.CheckState = CheckState.Checked
        CheckBox15.CheckState = CheckState.Checked
        If Main.App.UserFieldDefVisible1 Then CheckBox16.CheckState = CheckState.Checked
        If Main.App.UserFieldDefVisible2 Then CheckBox17.CheckState = CheckState.Checked
        If Main.App.UserFieldDefVisible3 Then CheckBox18.CheckState = CheckState.Checked
        CheckBox19.CheckState = CheckState.Checked
        CheckBox20.CheckState = CheckState.Checked
    End Sub

    ''' <summary>
    ''' This reverses Button1_Click_1 on the same boxes, and their handlers disable each field
    ''' again.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked
        CheckBox4.CheckState = CheckState.Unchecked
        CheckBox5.CheckState = CheckState.Unchecked
        CheckBox21.CheckState = CheckState.Unchecked
        CheckBox90.CheckState = CheckState.Unchecked
        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox6.CheckState = CheckState.Unchecked
        CheckBox7.CheckState = CheckState.Unchecked
        CheckBox8.CheckState = CheckState.Unchecked
        CheckBox9.CheckState = CheckState.Unchecked
        CheckBox10.CheckState = CheckState.Unchecked
        CheckBox11.CheckState = CheckState.Unchecked
        CheckBox12.CheckState = CheckState.Unchecked
        CheckBox13.CheckState = CheckState.Unchecked
        CheckBox14.CheckState = CheckState.Unchecked
        CheckBox15.CheckState = CheckState.Unchecked
        If Main.App.UserFieldDefVisible1 Then CheckBox16.CheckState = CheckState.Unchecked
        If Main.App.UserFieldDefVisible2 Then CheckBox17.CheckState = CheckState.Unchecked
        If Main.App.UserFieldDefVisible3 Then CheckBox18.CheckState = CheckState.Unchecked
        CheckBox19.CheckState = CheckState.Unchecked
        CheckBox20.CheckState = CheckState.Unchecked
    End Sub

    ''' <summary>
    ''' The notes field is written to rNote and also sets LastSending.
    ''' </summary>
    Private Sub CheckBox90_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox90.CheckedChanged
        Label90.Enabled = CheckBox90.CheckState = CheckState.Checked
        FTComment.Enabled = CheckBox90.CheckState = CheckState.Checked
    End Sub
End Class

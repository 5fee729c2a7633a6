''' <summary>
''' A wizard whose panels FStep0 to FStep4 lead from searching for recipe packs, through choosing
''' them in FGridPacks and confirming the counts, to importing them. FStepItem holds the current
''' step, and the Back, Next and Shown handlers branch on it. The import runs on ImportWorker, which
''' writes progress texts, values and the mp result counters into shared fields. Timer_Progress
''' copies those fields to the controls on the UI thread. When the worker completes, the timer is
''' stopped, ticked once more, and the counters are turned into a summary.
''' </summary>
Public Class FImportPackageRecipes

    ' FStepItem holds the step shown, "0" to "4". "6" is set by mAutoImport (Main.vb): the packs
    ' already in New_recipes are imported at once on step 4. IsExternalRuning is checked while the
    ' download or import runs on ImportWorker; the form cannot be closed then.

    Private Sub FImportPackageRecipes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Localization runs only while the caption still holds the placeholder text.
        If Me.Text = "_Import balíčků receptů" Then
            LokalForm(Me)
        End If
        'objekty pro ProgresBar, ktere plni casovac z textu, ktere nastavuje DownloadRecipes/eImportPackage
        mEndLabel = Label_End
        mBackbroundLabel = Label_Backbround
        mBackbroundLabel2 = Label_Backbround2
        mEndProgresBar = ProgressBar_End
    End Sub

    Private Sub FImportPackageRecipes_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Started from Shown rather than Load, so the form is already on screen when the worker
        ' begins; Nothing selects the eImportPackage path.
        If FStepItem.Text = "6" Then mStartImport(Nothing)
    End Sub

    Private Sub FImportPackageRecipes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        e.Cancel = IsExternalRuning.Checked
    End Sub

    Private Sub FImportPackageRecipes_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The form is kept by ShowDialog, so the next opening starts again from the first step.
        mShowStep(0)
    End Sub

    Private Sub mShowStep(ByVal mStep As Integer)
        ' Exactly one panel is visible for steps 0 to 4; any other value hides them all.
        FStep0.Visible = (mStep = 0)
        FStep1.Visible = (mStep = 1)
        FStep2.Visible = (mStep = 2)
        FStep3.Visible = (mStep = 3)
        FStep4.Visible = (mStep = 4)
        ' PictureBox2 marks the first step; the marker of each reached step takes its image.
        If mStep >= 2 Then PictureBox3.Image = PictureBox2.Image Else PictureBox3.Image = Nothing
        If mStep >= 3 Then PictureBox4.Image = PictureBox2.Image Else PictureBox4.Image = Nothing
        If mStep >= 4 Then PictureBox5.Image = PictureBox2.Image Else PictureBox5.Image = Nothing
        ' On step 4 both buttons are disabled, so a finished import cannot be stepped back into.
        Back_Button.Enabled = (mStep > 0 And mStep < 4)
        Next_Button.Enabled = (mStep < 4)
        ' Back reads this text to compute the previous step, so it must always match the panel
        ' shown.
        FStepItem.Text = CStr(mStep)
    End Sub

    Private Sub Back_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Back_Button.Click
        mShowStep(CInt(FStepItem.Text) - 1)
    End Sub

    Private Sub Next_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Next_Button.Click
        Dim i As Integer
        Dim mCountPacks As Integer = 0
        Dim mCountRecipes As Integer = 0
        Dim mNamePackages() As String

        Select Case FStepItem.Text
            Case "0"
                mShowStep(1)
                ' Next stays disabled until the search finds packs, so the user cannot reach step
                ' 2 with an empty grid.
                Next_Button.Enabled = False
                Label_SearchResult.Text = ""
                ' Paints step 1 before the search, which may take a while.
                Me.Refresh()
                ' Column layout written by mCheckPackRecipes: 0 name, 1 check, 2 file (.ecf), 3 recipe count, 4 description.
                If mCheckPackRecipes(mCountPacks, mCountRecipes, FGridPacks, True) Then
                    Label_SearchResult.Text = Lng("IMR00169") & ": " & mCountPacks & vbNewLine & Lng("IMR00170") & ": " & mCountRecipes
                    Next_Button.Enabled = True
                Else
                    Label_SearchResult.Text = Lng("IMR00171") & "."
                End If

            Case "1"
                mShowStep(2)

            Case "2"
                ' Commits a check box still being edited, so the last click is counted.
                FGridPacks.EndEdit()
                For i = 0 To FGridPacks.Rows.Count - 1
                    If FGridPacks.Item(1, i).Value = True Then
                        mCountPacks = mCountPacks + 1
                        ' For example, two checked packs holding 12 and 30 recipes give 2 packs
                        ' and 42 recipes.
                        mCountRecipes = mCountRecipes + mCInt(FGridPacks.Item(3, i).Value)
                    End If
                Next
                If mCountPacks = 0 Then
                    MsgBox(Lng("IMR00175") & "!", MsgBoxStyle.Information, Lng("GLO00015"))
                    Exit Sub
                End If
                Label_ConfirmCount.Text = Lng("IMR00169") & ": " & mCountPacks & vbNewLine & Lng("IMR00170") & ": " & mCountRecipes
                mShowStep(3)

            Case "3"
                ' An empty array has UBound -1, so the first append below lands at index 0.
                ReDim mNamePackages(-1)
                For i = 0 To FGridPacks.Rows.Count - 1
                    If FGridPacks.Item(1, i).Value = True Then
                        ReDim Preserve mNamePackages(UBound(mNamePackages) + 1)
                        mNamePackages(UBound(mNamePackages)) = FGridPacks.Item(2, i).Value
                    End If
                Next
                mShowStep(4)
                ' An array is passed even if it is empty, so this always takes the DownloadRecipes
                ' path.
                mStartImport(mNamePackages)
        End Select
    End Sub

    ''' <summary>
    ''' With a pack list the packs are downloaded and imported (DownloadRecipes); with Nothing the
    ''' packs already in New_recipes are imported (eImportPackage).
    ''' </summary>
    Private Sub mStartImport(ByVal mNamePackages() As String)
        ' Clears the values from a previous run so the first tick does not show them.
        mBackbroundLabelText = ""
        mBackbroundLabel2Text = ""
        mBackbroundValue1 = 0
        mBackbroundValue2 = 0
        mEndLabelText = ""
        mEndLabel.Text = ""
        Label_InfoDownloading.Visible = True
        Label_InfoDownloading.Refresh()
        ' Set before the worker starts, so FormClosing blocks closing from the first moment.
        IsExternalRuning.Checked = True
        Button_Close.Enabled = False
        Timer_Progress.Start()
        ImportWorker.RunWorkerAsync(mNamePackages)
    End Sub

    Private Sub ImportWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles ImportWorker.DoWork
        If e.Argument Is Nothing Then
            ' eImportPackage clears the other counters itself.
            mpErrorPackRecipe = 0
            eImportPackage(mpChangeRecipes, mpOkRecipes, mpNoChangeRecipes, _
            mpErrorRecipes, mpErrorPasswordRecipes, mpErrorNoAccessPackRecipes, _
            mpErrorPackRecipe, mpDuplicityRecipes, mpDuplicityPack)
        Else
            DownloadRecipes(e.Argument)
        End If
    End Sub

    Private Sub Timer_Progress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Progress.Tick
        mBackbroundLabel.Text = mBackbroundLabelText
        mBackbroundLabel2.Text = mBackbroundLabel2Text
        ' The two values are set one after the other by the worker; a pair caught in between is skipped.
        If mCInt(mBackbroundValue1) <= mCInt(mBackbroundValue2) Then
            ' Maximum is set before Value so that Value stays in range; for example, 3 of 10 sets
            ' Maximum 10 and then Value 3.
            mEndProgresBar.Maximum = mCInt(mBackbroundValue2)
            mEndProgresBar.Value = mCInt(mBackbroundValue1)
        End If
    End Sub

    Private Sub ImportWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles ImportWorker.RunWorkerCompleted
        Timer_Progress.Stop()
        ' One more tick after stopping shows the final values the worker wrote.
        Timer_Progress_Tick(Nothing, Nothing)
        ' After an error the summary is still built from the counters as they stand.
        If e.Error IsNot Nothing Then MsgBox(e.Error.Message, MsgBoxStyle.Critical, Lng("ERR00011"))

        mEndLabelText = Lng("IMR00178") & "." & vbNewLine & vbNewLine & _
            Lng("IMR00179") & ": " & mpOkRecipes & vbNewLine & _
            Lng("IMR00180") & ": " & mpChangeRecipes & vbNewLine & _
            Lng("IMR00181") & ": " & mpNoChangeRecipes & vbNewLine & _
            Lng("IMR00182") & ": " & mpDuplicityRecipes & vbNewLine & _
            Lng("IMR00183") & ": " & mpErrorRecipes & vbNewLine & _
            Lng("IMR00184") & ": " & mpErrorPasswordRecipes & vbNewLine & _
            Lng("IMR00185") & ": " & mpErrorNoAccessPackRecipes & vbNewLine & _
            Lng("IMR00186") & ": " & mpErrorPackRecipe & vbNewLine & _
            Lng("IMR00187") & ": " & mpDuplicityPack
        mEndLabel.Text = mEndLabelText

        Label_InfoDownloading.Visible = False
        ' Also turns a run started at step "6" into step 4, so Back and Next act on the finished
        ' state.
        FStepItem.Text = "4"
        ' Clearing the flag lets the form close again.
        IsExternalRuning.Checked = False
        Button_Close.Enabled = True
    End Sub

End Class

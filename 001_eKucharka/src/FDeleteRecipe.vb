''' <summary>
''' Lets the user apply one of two actions to every recipe id in the shared SelectedIds array, then
''' refreshes the main grid. On load, the two radio buttons are captioned for either a single id or
''' several, with the count appended. OK sends each id to mErrorRecipe when the first radio button
''' is checked and to mDeleteRecipe otherwise. It shows the FInfo progress window only for large
''' selections. The grid is then reloaded with the parameters stored in mLastParameterLoadMainGrid,
''' so the previous order and filters carry over.
''' </summary>
Public Class FDeleteRecipe

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        App.Path = "H:\Temp\Project\eKucharka_NET\eKucharka\EKucharkaNET\bin\Debug"


        MsgBox(eZipFile("H:\Temp\Project\eKucharka_NET\eKucharka\EKucharkaNET\bin\Debug\Temp\Tmp2", "eKuch.ecf", True))

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        App.Path = "H:\Temp\Project\eKucharka_NET\eKucharka\EKucharkaNET\bin\Debug"

        MsgBox(eUnZipFile("H:\Temp\Project\eKucharka_NET\eKucharka\EKucharkaNET\bin\Debug\Temp\Tmp1\eKuch.ecf", "\Temp\Tmp3", True))

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(IsQuantity("1-"))

        CashRecipe.Ingredients_ = eReformatIngredients("1 / 2 ks soli" & vbNewLine & "1/2 soli" & vbNewLine & "/soli" & vbNewLine & "1 /5 soli" & vbNewLine & "1/ 5 soli" & vbNewLine & "1/1,6 sůl/pepř", CashRecipe.Ingredients_)


    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' LokalForm runs only while the caption still equals this literal title.
        If Me.Text = "_Smazani receptu" Then LokalForm(Me)

        ' UBound gives the last index, not the count: three selected ids give UBound 2, so the
        ' captions read "(3)". A single id gives 0 and takes the captions without a count.
        If UBound(SelectedIds) > 0 Then
            RadioButton1.Text = Lng("DEL00004") & " (" & UBound(SelectedIds) + 1 & ")"
            RadioButton2.Text = Lng("DEL00005") & " (" & UBound(SelectedIds) + 1 & ")"
        Else
            RadioButton1.Text = Lng("DEL00002")
            RadioButton2.Text = Lng("DEL00003")
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim mRepeat As Integer
        Dim mInfoOn As Boolean

        mInfoOn = False

        ' Progress is shown only when UBound exceeds 10, which means twelve or more ids.
        If UBound(SelectedIds) > 10 Then mInfoOn = True

        If mInfoOn = True Then
            FInfo.FProgress.Value = 0
            FInfo.Show()
            ' The loop index passed to InfoRepainted runs from 0 to UBound, so its last value
            ' matches this Maximum.
            FInfo.FProgress.Maximum = UBound(SelectedIds)
        End If

        If RadioButton1.Checked = True Then
            If mInfoOn = True Then
                FInfo.FInfoText.Text = Lng("MAC00012")  '   "Mazani",  "MAC00012"
                FInfo.Refresh()
            End If

            For mRepeat = 0 To UBound(SelectedIds)
                mErrorRecipe(SelectedIds(mRepeat))
                If mInfoOn = True Then GlobalProcedurs.InfoRepainted(mRepeat)
            Next
        Else
            If mInfoOn = True Then
                FInfo.FInfoText.Text = Lng("DEL00006")
                FInfo.Refresh()
            End If

            For mRepeat = 0 To UBound(SelectedIds)
                mDeleteRecipe(SelectedIds(mRepeat))
                If mInfoOn = True Then GlobalProcedurs.InfoRepainted(mRepeat)
            Next
        End If

        If mInfoOn = True Then FInfo.Hide()
        Me.Close()

        ' Runs after Close and rebuilds the grid with the last stored order, filters, selected id,
        ' grid and info panel.
        GlobalProcedurs.LoadMainGrid(mLastParameterLoadMainGrid.mOrder, mLastParameterLoadMainGrid.mWhere, mLastParameterLoadMainGrid.mWhereText, mLastParameterLoadMainGrid.mWhereDeniedIngredients, mLastParameterLoadMainGrid.mSelectedID, mLastParameterLoadMainGrid.mGrid, mLastParameterLoadMainGrid.mInfoPanel2)

    End Sub
End Class

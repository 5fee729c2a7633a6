''' <summary>
''' Dialog that either adds each non-blank id in SelectedIds to the calendar, or edits the one entry
''' whose id is in Text_ID. Which path runs depends on whether Text_ID is empty. The date comes from
''' Date_Datum and a slot number from 0 to 2 from the radio buttons.
''' </summary>
Public Class FAddCallendar

    Private Sub FAddCallendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The caption works as a marker: only the design-time text triggers LokalForm and resets
        ' the date, and the caption is replaced further down.
        If Me.Text = "_Pridani receptu(u) do kalendare" Then
            LokalForm(Me)
            Date_Datum.Value = Now  'pokud se jedna o novy zaznam prirad hned datum
        End If

        If Text_ID.Text = "" Then
            Text = Lng(Tag)
            ListBox_Recipes.Items.Clear()
            For i = 0 To UBound(SelectedIds)
                If SelectedIds(i) <> "" Then
                    ' Single quotes are doubled so that an id containing one stays inside the SQL
                    ' string literal.
                    ListBox_Recipes.Items.Add(SelectSQL("SELECT rName FROM Recipe WHERE rID = '" & Replace(SelectedIds(i), "'", "''") & "'"))
                End If
            Next
        Else
            Text = Lng("CAL00027")
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' 2 is also the value used when no radio button is checked.
        Dim pID As Integer = 2
        If RadioButton_Snidane.Checked Then
            pID = 0
        ElseIf RadioButton_Obed.Checked Then
            pID = 1
        ElseIf RadioButton_Vecere.Checked Then
            pID = 2
        End If
        If Text_ID.Text = "" Then
            For i = 0 To UBound(SelectedIds)
                If Trim(SelectedIds(i)) <> "" Then eAddRecipeToCallendar(Date_Datum.Value, pID, SelectedIds(i))
            Next
        Else
            eEditRecipeToCallendar(Date_Datum.Value, pID, Text_ID.Text)
        End If
        Me.Close()
    End Sub

End Class

''' <summary>
''' Lets the user pick a new count for the cached recipe `CashRecipeHtml` and converts the recipe to
''' it. On load it shows the current count and unit, or reports an error and closes. OK calls
''' `ConvertRecipe` only when the count changed. The link reloads the count stored in the database.
''' </summary>
Public Class FConvertRecipe

    Private Sub FConvertRecipe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' `LokalForm` runs only while the caption still holds this exact text.
        If Me.Text = "_Prepocitani surovin" Then Functions.LokalForm(Me)
        ' A recipe flagged as not convertible gets an error message and the dialog closes at once.
        If Not CashRecipeHtml.IsNoConversion Then
            ' The spin box allows 1 to 100 (Minimum 1, default Maximum), so a count outside
            ' that range cannot be shown and the dialog closes.
            If CashRecipeHtml.BodyCount > 0 AndAlso CashRecipeHtml.BodyCount <= FTBodyCount.Maximum Then
                FTBodyCount.Value = CashRecipeHtml.BodyCount
                Label4.Text = CashRecipeHtml.Unit
                ' A blank unit falls back to a lowercased localized default.
                If Trim(Label4.Text) = "" Then Label4.Text = LCase(Lng("MAI00155"))
            Else
                MsgBox(Lng("REC00004") & "!" & vbNewLine & Lng("REC00005") & ".", MsgBoxStyle.Critical, Lng("REC00001"))
                Me.Close()
            End If
        Else
            MsgBox(Lng("REC00003") & "!" & vbNewLine & Lng("REC00005") & ".", MsgBoxStyle.Critical, Lng("REC00001"))
            Me.Close()
        End If
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' An unchanged count skips the conversion entirely.
        If FTBodyCount.Value <> CashRecipeHtml.BodyCount Then
            ConvertRecipe(CashRecipeHtml, FTBodyCount.Value)
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub


    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Doubling single quotes keeps the id inside the SQL literal; a stored count outside 1 to
        ' 100 makes the `Value` assignment throw.
        FTBodyCount.Value = Firebird.SelectSQL("SELECT rBodyCount FROM Recipe WHERE rID = " & "'" & Replace(CashRecipeHtml.Id, "'", "''") & "'")
    End Sub
End Class

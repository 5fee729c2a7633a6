Public Class FEcka

    Private Sub FEcka_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Éčka" Then LokalForm(Me)
    End Sub
End Class

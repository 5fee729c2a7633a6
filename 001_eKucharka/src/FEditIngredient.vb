Public Class FEditIngredient

    Private Sub FEditIngredient_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form has no Tag: the callers set the caption before ShowDialog.
        LokalForm(Me)
    End Sub

    Private Sub FEditIngredient_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The callers read an empty Text_ID as cancelled; OK leaves it as it was.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK Then Text_ID.Text = ""
    End Sub
End Class

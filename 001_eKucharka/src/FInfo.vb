Public Class FInfo

    Private Sub FInfo_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        ' The remaining time belongs to one run; InfoRepainted writes it again from the second step.
        If Visible Then FInfoTime.Text = ""
    End Sub
End Class

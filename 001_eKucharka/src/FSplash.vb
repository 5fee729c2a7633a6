''' <summary>
''' Splash form that shows the application version and closes when clicked, when its button is
''' pressed, or when a timer tick finds the shared CloseSplash flag set.
''' </summary>
Public Class FSplash

    Private Sub FSplash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Click
        Me.Close()
    End Sub

    Private Sub FSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Version.Text = My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor
        If My.Application.Info.Version.MajorRevision = 0 And My.Application.Info.Version.MinorRevision = 0 Then
            subversion.Text = ""
        Else
            subversion.Text = "." & My.Application.Info.Version.MajorRevision & "." & My.Application.Info.Version.MinorRevision
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://www.recipes.example")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub


    Private Sub mTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mTimer.Tick
        If CloseSplash = True Then
            ' The flag is cleared and the timer stopped before closing, so one request causes one
            ' close.
            CloseSplash = False
            mTimer.Stop()
            mTimer.Enabled = False
            Me.Close()
        End If
    End Sub
End Class

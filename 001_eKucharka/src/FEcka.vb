Public Class FEcka

    ' The additives approved in the EU, one a line: E code, a tab and the Czech name (Ecka.txt, UTF-8).
    Private aEcka() As String

    Private Sub FEcka_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Éčka" Then LokalForm(Me)
        aEcka = IO.File.ReadAllLines(App.Path & "\Ecka.txt", System.Text.Encoding.UTF8)
        FillEcka()
    End Sub

    Private Sub Text_Filter_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_Filter.TextChanged
        FillEcka()
    End Sub

    ' Lists the lines that hold the filter text, in the code or the name, without regard to case.
    Private Sub FillEcka()
        List_Ecka.Items.Clear()
        For Each sLine As String In aEcka
            If sLine <> "" And InStr(LCase(sLine), LCase(Text_Filter.Text)) > 0 Then List_Ecka.Items.Add(sLine)
        Next
    End Sub
End Class

Public Class FEditFavourite

    Private Sub FEditFavourite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Oblíbené WWW" Then LokalForm(Me)
    End Sub

    ''' <summary>
    ''' An empty Text_ID adds a new Www row with the next free rID; otherwise the row is updated.
    ''' The caller reloads the grid afterwards.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Text_ID.Text = "" Then
            mParamSQL("INSERT INTO Www (rID, rCaption, rWww, rFolder) VALUES (@p0, @p1, @p2, @p3)", CInt(Val(SelectSQL("SELECT max(rID) FROM Www"))) + 1, Text_Name.Text, Text_WWWAddress.Text, Text_Folder.Text)
        Else
            mParamSQL("UPDATE Www SET rCaption = @p0, rWww = @p1, rFolder = @p2 WHERE rID = @p3", Text_Name.Text, Text_WWWAddress.Text, Text_Folder.Text, CInt(Text_ID.Text))
        End If
        Me.Close()
    End Sub

End Class

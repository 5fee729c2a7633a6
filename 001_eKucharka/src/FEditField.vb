Public Class FEditField

    Private Sub FEditField_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Vlastní položky" Then LokalForm(Me)

        ' mInsertNode adds the names of every tree it builds to Text_Owner, so the list is built
        ' again from the pack shown in FSettings, with "" first for a field without an owner.
        Text_Owner.Items.Clear()
        FSettings.LoadTreeviewUserFields(FSettings.ComboBox_UserFieldPack.SelectedIndex)
        Text_Owner.Items.Insert(0, "")
        ' An edited field cannot be owned by itself or by one of its own children.
        If Check_IsNew.CheckState = CheckState.Unchecked Then
            For Each mNode As TreeNode In FSettings.TreeView_UserFields.Nodes.Find(TextID.Text, True)
                mRemoveOwner(mNode)
            Next
        End If
        Text_Owner.SelectedIndex = Math.Max(0, Text_Owner.FindStringExact(TextOwnerName.Text))
    End Sub

    Private Sub mRemoveOwner(ByVal mNode As TreeNode)
        Text_Owner.Items.Remove(mNode.Text)
        For Each mChild As TreeNode In mNode.Nodes
            mRemoveOwner(mChild)
        Next
    End Sub

    ''' <summary>
    ''' Saves the field to UserFields and reloads FSettings' tree, because the callers do nothing
    ''' after ShowDialog. The owner is looked up by name within the field's pack.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim mPack As Object = CInt(Val(TextDefItem.Text)) + 1
        Dim mParent As Object = Nothing

        ' mInsertNode shows no field with a blank name, so such a row is not stored.
        If Trim(Text_Name.Text) = "" Then Exit Sub

        If Check_IsNew.CheckState = CheckState.Unchecked Then mPack = mParamSQL("SELECT rUserDefItem FROM UserFields WHERE rID = @p0", CInt(TextID.Text))
        If Text_Owner.Text <> "" Then mParent = mParamSQL("SELECT rID FROM UserFields WHERE rName = @p0 AND rUserDefItem = @p1", Text_Owner.Text, mPack)
        If mParent Is Nothing Then mParent = 0

        If Check_IsNew.CheckState = CheckState.Checked Then
            mParamSQL("INSERT INTO UserFields (rID, rName, rParent_ID, rUserDefItem, rPositions) VALUES (@p0, @p1, @p2, @p3, @p4)", _
                CInt(Val(SelectSQL("SELECT max(rID) FROM UserFields"))) + 1, Text_Name.Text, mParent, mPack, _
                CInt(Val(SelectSQL("SELECT max(rPositions) FROM UserFields"))) + 1)
        Else
            mParamSQL("UPDATE UserFields SET rName = @p0, rParent_ID = @p1 WHERE rID = @p2", Text_Name.Text, mParent, CInt(TextID.Text))
        End If

        FSettings.LoadTreeviewUserFields(FSettings.ComboBox_UserFieldPack.SelectedIndex)
        Me.Close()
    End Sub

End Class

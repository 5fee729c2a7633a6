<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEditField
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text_Name = New System.Windows.Forms.TextBox
        Me.Text_Owner = New System.Windows.Forms.ComboBox
        Me.TextOwnerName = New System.Windows.Forms.TextBox
        Me.TextDefItem = New System.Windows.Forms.TextBox
        Me.TextID = New System.Windows.Forms.TextBox
        Me.Check_IsNew = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "EDR00009"
        Me.Label1.Text = "_Název:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "EUF00001"
        Me.Label2.Text = "_Nadřazená položka:"
        '
        'Text_Name
        '
        Me.Text_Name.Location = New System.Drawing.Point(130, 12)
        Me.Text_Name.MaxLength = 255
        Me.Text_Name.Name = "Text_Name"
        Me.Text_Name.Size = New System.Drawing.Size(242, 20)
        Me.Text_Name.TabIndex = 1
        '
        'Text_Owner
        '
        Me.Text_Owner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_Owner.FormattingEnabled = True
        Me.Text_Owner.Location = New System.Drawing.Point(130, 38)
        Me.Text_Owner.Name = "Text_Owner"
        Me.Text_Owner.Size = New System.Drawing.Size(242, 21)
        Me.Text_Owner.TabIndex = 3
        '
        'TextOwnerName
        '
        Me.TextOwnerName.Location = New System.Drawing.Point(12, 73)
        Me.TextOwnerName.Name = "TextOwnerName"
        Me.TextOwnerName.Size = New System.Drawing.Size(20, 20)
        Me.TextOwnerName.TabIndex = 6
        Me.TextOwnerName.Visible = False
        '
        'TextDefItem
        '
        Me.TextDefItem.Location = New System.Drawing.Point(38, 73)
        Me.TextDefItem.Name = "TextDefItem"
        Me.TextDefItem.Size = New System.Drawing.Size(20, 20)
        Me.TextDefItem.TabIndex = 7
        Me.TextDefItem.Visible = False
        '
        'TextID
        '
        Me.TextID.Location = New System.Drawing.Point(64, 73)
        Me.TextID.Name = "TextID"
        Me.TextID.Size = New System.Drawing.Size(20, 20)
        Me.TextID.TabIndex = 8
        Me.TextID.Visible = False
        '
        'Check_IsNew
        '
        Me.Check_IsNew.AutoSize = True
        Me.Check_IsNew.Location = New System.Drawing.Point(90, 76)
        Me.Check_IsNew.Name = "Check_IsNew"
        Me.Check_IsNew.Size = New System.Drawing.Size(15, 14)
        Me.Check_IsNew.TabIndex = 9
        Me.Check_IsNew.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(232, 71)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 4
        Me.OK_Button.Tag = "GLO00001"
        Me.OK_Button.Text = "_OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(305, 71)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Tag = "GLO00020"
        Me.Cancel_Button.Text = "_Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FEditField
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(384, 106)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Check_IsNew)
        Me.Controls.Add(Me.TextID)
        Me.Controls.Add(Me.TextDefItem)
        Me.Controls.Add(Me.TextOwnerName)
        Me.Controls.Add(Me.Text_Owner)
        Me.Controls.Add(Me.Text_Name)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FEditField"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "SET00004"
        Me.Text = "_Vlastní položky"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_Name As System.Windows.Forms.TextBox
    Friend WithEvents Text_Owner As System.Windows.Forms.ComboBox
    Friend WithEvents TextOwnerName As System.Windows.Forms.TextBox
    Friend WithEvents TextDefItem As System.Windows.Forms.TextBox
    Friend WithEvents TextID As System.Windows.Forms.TextBox
    Friend WithEvents Check_IsNew As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class

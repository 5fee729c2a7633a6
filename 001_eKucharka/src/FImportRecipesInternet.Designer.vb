<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FImportRecipesInternet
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
        Me.FPicture = New System.Windows.Forms.PictureBox
        Me.FTPictureInfo = New System.Windows.Forms.TextBox
        Me.FBPicture = New System.Windows.Forms.Button
        Me.FStorno = New System.Windows.Forms.CheckBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        CType(Me.FPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FPicture
        '
        Me.FPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FPicture.Location = New System.Drawing.Point(12, 12)
        Me.FPicture.Name = "FPicture"
        Me.FPicture.Size = New System.Drawing.Size(300, 300)
        Me.FPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.FPicture.TabIndex = 0
        Me.FPicture.TabStop = False
        '
        'FTPictureInfo
        '
        Me.FTPictureInfo.Location = New System.Drawing.Point(12, 320)
        Me.FTPictureInfo.Name = "FTPictureInfo"
        Me.FTPictureInfo.Size = New System.Drawing.Size(204, 20)
        Me.FTPictureInfo.TabIndex = 1
        '
        'FBPicture
        '
        Me.FBPicture.Location = New System.Drawing.Point(222, 318)
        Me.FBPicture.Name = "FBPicture"
        Me.FBPicture.Size = New System.Drawing.Size(90, 23)
        Me.FBPicture.TabIndex = 2
        Me.FBPicture.Tag = "EDR00031"
        Me.FBPicture.Text = "_Obrázek..."
        Me.FBPicture.UseVisualStyleBackColor = True
        '
        'FStorno
        '
        Me.FStorno.AutoSize = True
        Me.FStorno.Location = New System.Drawing.Point(12, 352)
        Me.FStorno.Name = "FStorno"
        Me.FStorno.Size = New System.Drawing.Size(15, 14)
        Me.FStorno.TabIndex = 5
        Me.FStorno.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Location = New System.Drawing.Point(172, 348)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Tag = "GLO00001"
        Me.OK_Button.Text = "_OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(245, 348)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Tag = "GLO00020"
        Me.Cancel_Button.Text = "_Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FImportRecipesInternet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(324, 383)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.FStorno)
        Me.Controls.Add(Me.FBPicture)
        Me.Controls.Add(Me.FTPictureInfo)
        Me.Controls.Add(Me.FPicture)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FImportRecipesInternet"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "EDR00007"
        Me.Text = "_Obrázek"
        CType(Me.FPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FPicture As System.Windows.Forms.PictureBox
    Friend WithEvents FTPictureInfo As System.Windows.Forms.TextBox
    Friend WithEvents FBPicture As System.Windows.Forms.Button
    Friend WithEvents FStorno As System.Windows.Forms.CheckBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
End Class

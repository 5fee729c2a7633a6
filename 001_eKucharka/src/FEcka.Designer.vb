<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FEcka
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
        Me.Label_Title = New System.Windows.Forms.Label
        Me.Close_Button = New System.Windows.Forms.Button
        Me.Label_Filter = New System.Windows.Forms.Label
        Me.Text_Filter = New System.Windows.Forms.TextBox
        Me.List_Ecka = New System.Windows.Forms.ListBox
        Me.SuspendLayout()
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label_Title.Location = New System.Drawing.Point(12, 12)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(60, 20)
        Me.Label_Title.TabIndex = 0
        Me.Label_Title.Tag = "ECK00001"
        Me.Label_Title.Text = "_Éčka"
        '
        'Close_Button
        '
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.Location = New System.Drawing.Point(305, 376)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(67, 23)
        Me.Close_Button.TabIndex = 4
        Me.Close_Button.Tag = "GLO00002"
        Me.Close_Button.Text = "_Zavřít"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'Label_Filter
        '
        Me.Label_Filter.AutoSize = True
        Me.Label_Filter.Location = New System.Drawing.Point(12, 47)
        Me.Label_Filter.Name = "Label_Filter"
        Me.Label_Filter.Size = New System.Drawing.Size(45, 13)
        Me.Label_Filter.TabIndex = 1
        Me.Label_Filter.Tag = "ECK00002"
        Me.Label_Filter.Text = "_Hledat:"
        '
        'Text_Filter
        '
        Me.Text_Filter.Location = New System.Drawing.Point(63, 44)
        Me.Text_Filter.Name = "Text_Filter"
        Me.Text_Filter.Size = New System.Drawing.Size(309, 20)
        Me.Text_Filter.TabIndex = 2
        '
        'List_Ecka
        '
        Me.List_Ecka.FormattingEnabled = True
        Me.List_Ecka.Location = New System.Drawing.Point(12, 72)
        Me.List_Ecka.Name = "List_Ecka"
        Me.List_Ecka.Size = New System.Drawing.Size(360, 290)
        Me.List_Ecka.TabIndex = 3
        '
        'FEcka
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(384, 411)
        Me.Controls.Add(Me.List_Ecka)
        Me.Controls.Add(Me.Text_Filter)
        Me.Controls.Add(Me.Label_Filter)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.Label_Title)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FEcka"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "ECK00001"
        Me.Text = "_Éčka"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Title As System.Windows.Forms.Label
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents Label_Filter As System.Windows.Forms.Label
    Friend WithEvents Text_Filter As System.Windows.Forms.TextBox
    Friend WithEvents List_Ecka As System.Windows.Forms.ListBox
End Class

Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSettings))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Text_Ukon = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text_Alarm = New System.Windows.Forms.TextBox
        Me.Button_OK = New System.Windows.Forms.Button
        Me.Button_Storno = New System.Windows.Forms.Button
        Me.Button_Prochazet = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.Check_OnTop = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(78, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Popis úkonu:"
        '
        'Text_Ukon
        '
        Me.Text_Ukon.Location = New System.Drawing.Point(110, 18)
        Me.Text_Ukon.Name = "Text_Ukon"
        Me.Text_Ukon.Size = New System.Drawing.Size(325, 20)
        Me.Text_Ukon.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(77, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Zvuk alarmu:"
        '
        'Text_Alarm
        '
        Me.Text_Alarm.Enabled = False
        Me.Text_Alarm.Location = New System.Drawing.Point(110, 44)
        Me.Text_Alarm.Name = "Text_Alarm"
        Me.Text_Alarm.Size = New System.Drawing.Size(232, 20)
        Me.Text_Alarm.TabIndex = 2
        '
        'Button_OK
        '
        Me.Button_OK.Location = New System.Drawing.Point(358, 126)
        Me.Button_OK.Name = "Button_OK"
        Me.Button_OK.Size = New System.Drawing.Size(77, 24)
        Me.Button_OK.TabIndex = 5
        Me.Button_OK.Text = "&Uložit"
        Me.Button_OK.UseVisualStyleBackColor = True
        '
        'Button_Storno
        '
        Me.Button_Storno.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Storno.Location = New System.Drawing.Point(275, 126)
        Me.Button_Storno.Name = "Button_Storno"
        Me.Button_Storno.Size = New System.Drawing.Size(77, 24)
        Me.Button_Storno.TabIndex = 6
        Me.Button_Storno.Text = "&Storno"
        Me.Button_Storno.UseVisualStyleBackColor = True
        '
        'Button_Prochazet
        '
        Me.Button_Prochazet.Location = New System.Drawing.Point(348, 44)
        Me.Button_Prochazet.Name = "Button_Prochazet"
        Me.Button_Prochazet.Size = New System.Drawing.Size(88, 24)
        Me.Button_Prochazet.TabIndex = 3
        Me.Button_Prochazet.Text = "&Procházet..."
        Me.Button_Prochazet.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Gray
        Me.PictureBox1.Location = New System.Drawing.Point(6, 115)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(435, 1)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "Zvuk wav"
        Me.OpenFileDialog.Filter = """Soubory typu WAV|*.wav"""
        '
        'Check_OnTop
        '
        Me.Check_OnTop.AutoSize = True
        Me.Check_OnTop.Location = New System.Drawing.Point(15, 80)
        Me.Check_OnTop.Name = "Check_OnTop"
        Me.Check_OnTop.Size = New System.Drawing.Size(97, 19)
        Me.Check_OnTop.TabIndex = 4
        Me.Check_OnTop.Text = "Vždy navrchu"
        Me.Check_OnTop.UseVisualStyleBackColor = True
        '
        'FSettings
        '
        Me.AcceptButton = Me.Button_OK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Button_Storno
        Me.ClientSize = New System.Drawing.Size(447, 162)
        Me.Controls.Add(Me.Check_OnTop)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Button_Prochazet)
        Me.Controls.Add(Me.Button_Storno)
        Me.Controls.Add(Me.Button_OK)
        Me.Controls.Add(Me.Text_Alarm)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Text_Ukon)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nastvení"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Text_Ukon As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_Alarm As System.Windows.Forms.TextBox
    Friend WithEvents Button_OK As System.Windows.Forms.Button
    Friend WithEvents Button_Storno As System.Windows.Forms.Button
    Friend WithEvents Button_Prochazet As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Check_OnTop As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FAlcoholTest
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FAlcoholTest))
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label_AlkoholuKrvi = New System.Windows.Forms.Label
        Me.Text_PohlaviM = New System.Windows.Forms.RadioButton
        Me.Label7 = New System.Windows.Forms.Label
        Me.Text_PohlaviZ = New System.Windows.Forms.RadioButton
        Me.Text_Procenta = New System.Windows.Forms.NumericUpDown
        Me.Label_PocetHodin = New System.Windows.Forms.Label
        Me.Text_MnozstviNapoje = New System.Windows.Forms.NumericUpDown
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Text_TypMetabolismu = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Text_Hmotnost = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ToolTipInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.FInfo = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.Text_Procenta, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_MnozstviNapoje, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.Text_Hmotnost, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(300, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 15)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "%"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(300, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 15)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "dl"
        '
        'Label_AlkoholuKrvi
        '
        Me.Label_AlkoholuKrvi.AutoSize = True
        Me.Label_AlkoholuKrvi.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label_AlkoholuKrvi.Location = New System.Drawing.Point(291, 25)
        Me.Label_AlkoholuKrvi.Name = "Label_AlkoholuKrvi"
        Me.Label_AlkoholuKrvi.Size = New System.Drawing.Size(23, 15)
        Me.Label_AlkoholuKrvi.TabIndex = 3
        Me.Label_AlkoholuKrvi.Text = "...."
        '
        'Text_PohlaviM
        '
        Me.Text_PohlaviM.AutoSize = True
        Me.Text_PohlaviM.Location = New System.Drawing.Point(299, 136)
        Me.Text_PohlaviM.Name = "Text_PohlaviM"
        Me.Text_PohlaviM.Size = New System.Drawing.Size(56, 19)
        Me.Text_PohlaviM.TabIndex = 6
        Me.Text_PohlaviM.Tag = "ALC00009"
        Me.Text_PohlaviM.Text = "_muž"
        Me.Text_PohlaviM.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(13, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(229, 15)
        Me.Label7.TabIndex = 1
        Me.Label7.Tag = "ALC00012"
        Me.Label7.Text = "_Počet hodin k odbourání alkoholu v krvi:"
        '
        'Text_PohlaviZ
        '
        Me.Text_PohlaviZ.AutoSize = True
        Me.Text_PohlaviZ.Checked = True
        Me.Text_PohlaviZ.Location = New System.Drawing.Point(200, 136)
        Me.Text_PohlaviZ.Name = "Text_PohlaviZ"
        Me.Text_PohlaviZ.Size = New System.Drawing.Size(59, 19)
        Me.Text_PohlaviZ.TabIndex = 5
        Me.Text_PohlaviZ.TabStop = True
        Me.Text_PohlaviZ.Tag = "ALC00008"
        Me.Text_PohlaviZ.Text = "_žena"
        Me.Text_PohlaviZ.UseVisualStyleBackColor = True
        '
        'Text_Procenta
        '
        Me.Text_Procenta.Location = New System.Drawing.Point(239, 55)
        Me.Text_Procenta.Name = "Text_Procenta"
        Me.Text_Procenta.Size = New System.Drawing.Size(54, 20)
        Me.Text_Procenta.TabIndex = 2
        '
        'Label_PocetHodin
        '
        Me.Label_PocetHodin.AutoSize = True
        Me.Label_PocetHodin.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label_PocetHodin.Location = New System.Drawing.Point(291, 52)
        Me.Label_PocetHodin.Name = "Label_PocetHodin"
        Me.Label_PocetHodin.Size = New System.Drawing.Size(23, 15)
        Me.Label_PocetHodin.TabIndex = 5
        Me.Label_PocetHodin.Text = "...."
        '
        'Text_MnozstviNapoje
        '
        Me.Text_MnozstviNapoje.Location = New System.Drawing.Point(239, 29)
        Me.Text_MnozstviNapoje.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.Text_MnozstviNapoje.Name = "Text_MnozstviNapoje"
        Me.Text_MnozstviNapoje.Size = New System.Drawing.Size(55, 20)
        Me.Text_MnozstviNapoje.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label_PocetHodin)
        Me.GroupBox2.Controls.Add(Me.Label_AlkoholuKrvi)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Location = New System.Drawing.Point(154, 204)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(384, 92)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "ALC00010"
        Me.GroupBox2.Text = "_Výsledek:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(347, 25)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 15)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "‰"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(347, 52)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(31, 15)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "hod."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(13, 25)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(103, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Tag = "ALC00011"
        Me.Label6.Text = "_‰akoholu v krvi:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Text_TypMetabolismu)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Text_Hmotnost)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Text_PohlaviM)
        Me.GroupBox1.Controls.Add(Me.Text_PohlaviZ)
        Me.GroupBox1.Controls.Add(Me.Text_Procenta)
        Me.GroupBox1.Controls.Add(Me.Text_MnozstviNapoje)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Location = New System.Drawing.Point(154, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(384, 176)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "ALC00002"
        Me.GroupBox1.Text = "_Vaše údaje:"
        '
        'Text_TypMetabolismu
        '
        Me.Text_TypMetabolismu.FormattingEnabled = True
        Me.Text_TypMetabolismu.Location = New System.Drawing.Point(237, 107)
        Me.Text_TypMetabolismu.Name = "Text_TypMetabolismu"
        Me.Text_TypMetabolismu.Size = New System.Drawing.Size(118, 21)
        Me.Text_TypMetabolismu.TabIndex = 4
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 110)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(155, 15)
        Me.Label11.TabIndex = 29
        Me.Label11.Tag = "ALC00006"
        Me.Label11.Text = "_Typ Vašeho metabolismu:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(299, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(20, 15)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "kg"
        '
        'Text_Hmotnost
        '
        Me.Text_Hmotnost.Location = New System.Drawing.Point(239, 81)
        Me.Text_Hmotnost.Name = "Text_Hmotnost"
        Me.Text_Hmotnost.Size = New System.Drawing.Size(54, 20)
        Me.Text_Hmotnost.TabIndex = 3
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 83)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 15)
        Me.Label9.TabIndex = 26
        Me.Label9.Tag = "ALC00005"
        Me.Label9.Text = "_Vaše hmotnost:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(20, 139)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(86, 15)
        Me.Label3.TabIndex = 19
        Me.Label3.Tag = "ALC00007"
        Me.Label3.Text = "_Vaše pohlaví:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(187, 15)
        Me.Label2.TabIndex = 18
        Me.Label2.Tag = "ALC00004"
        Me.Label2.Text = "_Počet procent alkoholu v nápoji:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(156, 15)
        Me.Label1.TabIndex = 17
        Me.Label1.Tag = "ALC00003"
        Me.Label1.Text = "_Množství požitého nápoje:"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(471, 302)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Tag = "GLO00002"
        Me.Cancel_Button.Text = "_Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ToolTipInfo
        '
        Me.ToolTipInfo.AutoPopDelay = 10000
        Me.ToolTipInfo.BackColor = System.Drawing.Color.White
        Me.ToolTipInfo.InitialDelay = 50000
        Me.ToolTipInfo.ReshowDelay = 100
        Me.ToolTipInfo.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'FInfo
        '
        Me.FInfo.Image = CType(resources.GetObject("FInfo.Image"), System.Drawing.Image)
        Me.FInfo.Location = New System.Drawing.Point(154, 311)
        Me.FInfo.Name = "FInfo"
        Me.FInfo.Size = New System.Drawing.Size(12, 12)
        Me.FInfo.TabIndex = 29
        Me.FInfo.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-1, -1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(149, 342)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'FAlcoholTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(546, 335)
        Me.Controls.Add(Me.FInfo)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FAlcoholTest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "ALC00001"
        Me.Text = "_Alkohol test"
        CType(Me.Text_Procenta, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_MnozstviNapoje, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.Text_Hmotnost, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label_AlkoholuKrvi As System.Windows.Forms.Label
    Friend WithEvents Text_PohlaviM As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Text_PohlaviZ As System.Windows.Forms.RadioButton
    Friend WithEvents Text_Procenta As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label_PocetHodin As System.Windows.Forms.Label
    Friend WithEvents Text_MnozstviNapoje As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Text_TypMetabolismu As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Text_Hmotnost As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FInfo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTipInfo As System.Windows.Forms.ToolTip
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMassCorrection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMassCorrection))
        Me.FolderBrowserDialogP = New System.Windows.Forms.FolderBrowserDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FTIsErrorRecipe = New System.Windows.Forms.CheckBox
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.FTWWW1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.FTIsOnline = New System.Windows.Forms.CheckBox
        Me.FTFavourite = New System.Windows.Forms.CheckBox
        Me.FTIsBio = New System.Windows.Forms.CheckBox
        Me.FTCountry = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.FTDifficulty = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.FTRates = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.FTVerifing = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.FTTime = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.FTUnit = New System.Windows.Forms.ComboBox
        Me.FTBodyCount = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.FTNotConversion = New System.Windows.Forms.CheckBox
        Me.FTDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.FTCategory = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.CheckBox11 = New System.Windows.Forms.CheckBox
        Me.CheckBox12 = New System.Windows.Forms.CheckBox
        Me.CheckBox13 = New System.Windows.Forms.CheckBox
        Me.CheckBox14 = New System.Windows.Forms.CheckBox
        Me.CheckBox15 = New System.Windows.Forms.CheckBox
        Me.FTUserItem3 = New System.Windows.Forms.ComboBox
        Me.FTUserItem2 = New System.Windows.Forms.ComboBox
        Me.FTUserItem1 = New System.Windows.Forms.ComboBox
        Me.FLUserItem3 = New System.Windows.Forms.Label
        Me.FLUserItem2 = New System.Windows.Forms.Label
        Me.FLUserItem1 = New System.Windows.Forms.Label
        Me.CheckBox16 = New System.Windows.Forms.CheckBox
        Me.CheckBox17 = New System.Windows.Forms.CheckBox
        Me.CheckBox18 = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.FLInfo = New System.Windows.Forms.Label
        Me.FTSubCategory = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.CheckBox19 = New System.Windows.Forms.CheckBox
        Me.FTLanguage = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.CheckBox20 = New System.Windows.Forms.CheckBox
        Me.CheckBox21 = New System.Windows.Forms.CheckBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.FTAuthor = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.FTComment = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.CheckBox90 = New System.Windows.Forms.CheckBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label21 = New System.Windows.Forms.Label
        Me.FTRecipePack = New System.Windows.Forms.TextBox
        Me.CheckBox22 = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FTTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FTBodyCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-2, -8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(141, 608)
        Me.PictureBox1.TabIndex = 18
        Me.PictureBox1.TabStop = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialogP"
        '
        'FTIsErrorRecipe
        '
        Me.FTIsErrorRecipe.AutoSize = True
        Me.FTIsErrorRecipe.Enabled = False
        Me.FTIsErrorRecipe.Location = New System.Drawing.Point(189, 410)
        Me.FTIsErrorRecipe.Name = "FTIsErrorRecipe"
        Me.FTIsErrorRecipe.Size = New System.Drawing.Size(15, 14)
        Me.FTIsErrorRecipe.TabIndex = 34
        Me.FTIsErrorRecipe.Tag = ""
        Me.ToolTip.SetToolTip(Me.FTIsErrorRecipe, "EDR00024")
        Me.FTIsErrorRecipe.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(529, 565)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 46
        Me.Cancel_Button.Tag = "GLO00002"
        Me.Cancel_Button.Text = "_Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(602, 565)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 45
        Me.OK_Button.Tag = "GLO00001"
        Me.OK_Button.Text = "_OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'FTWWW1
        '
        Me.FTWWW1.Enabled = False
        Me.FTWWW1.Location = New System.Drawing.Point(291, 97)
        Me.FTWWW1.MaxLength = 255
        Me.FTWWW1.Name = "FTWWW1"
        Me.FTWWW1.Size = New System.Drawing.Size(335, 20)
        Me.FTWWW1.TabIndex = 8
        Me.FTWWW1.Tag = "EDR00030"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Enabled = False
        Me.Label11.Location = New System.Drawing.Point(188, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 15)
        Me.Label11.TabIndex = 51
        Me.Label11.Tag = "EDR00030"
        Me.Label11.Text = "_Www:"
        '
        'FTIsOnline
        '
        Me.FTIsOnline.AutoSize = True
        Me.FTIsOnline.Enabled = False
        Me.FTIsOnline.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FTIsOnline.Location = New System.Drawing.Point(191, 80)
        Me.FTIsOnline.Name = "FTIsOnline"
        Me.FTIsOnline.Size = New System.Drawing.Size(15, 14)
        Me.FTIsOnline.TabIndex = 6
        Me.FTIsOnline.Tag = ""
        Me.FTIsOnline.UseVisualStyleBackColor = True
        '
        'FTFavourite
        '
        Me.FTFavourite.AutoSize = True
        Me.FTFavourite.Enabled = False
        Me.FTFavourite.Location = New System.Drawing.Point(189, 316)
        Me.FTFavourite.Name = "FTFavourite"
        Me.FTFavourite.Size = New System.Drawing.Size(15, 14)
        Me.FTFavourite.TabIndex = 26
        Me.FTFavourite.Tag = ""
        Me.FTFavourite.UseVisualStyleBackColor = True
        '
        'FTIsBio
        '
        Me.FTIsBio.AutoSize = True
        Me.FTIsBio.Enabled = False
        Me.FTIsBio.Location = New System.Drawing.Point(189, 387)
        Me.FTIsBio.Name = "FTIsBio"
        Me.FTIsBio.Size = New System.Drawing.Size(15, 14)
        Me.FTIsBio.TabIndex = 32
        Me.FTIsBio.Tag = ""
        Me.FTIsBio.UseVisualStyleBackColor = True
        '
        'FTCountry
        '
        Me.FTCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCountry.Enabled = False
        Me.FTCountry.FormattingEnabled = True
        Me.FTCountry.Location = New System.Drawing.Point(289, 357)
        Me.FTCountry.Name = "FTCountry"
        Me.FTCountry.Size = New System.Drawing.Size(240, 21)
        Me.FTCountry.TabIndex = 30
        Me.FTCountry.Tag = "EDR00019"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Enabled = False
        Me.Label9.Location = New System.Drawing.Point(186, 360)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 15)
        Me.Label9.TabIndex = 50
        Me.Label9.Tag = "EDR00019"
        Me.Label9.Text = "_Země:"
        '
        'FTDifficulty
        '
        Me.FTDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTDifficulty.Enabled = False
        Me.FTDifficulty.FormattingEnabled = True
        Me.FTDifficulty.Location = New System.Drawing.Point(289, 334)
        Me.FTDifficulty.Name = "FTDifficulty"
        Me.FTDifficulty.Size = New System.Drawing.Size(133, 21)
        Me.FTDifficulty.TabIndex = 28
        Me.FTDifficulty.Tag = "EDR00018"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Enabled = False
        Me.Label8.Location = New System.Drawing.Point(186, 337)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 15)
        Me.Label8.TabIndex = 48
        Me.Label8.Tag = "EDR00018"
        Me.Label8.Text = "_Náročnost:"
        '
        'FTRates
        '
        Me.FTRates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTRates.Enabled = False
        Me.FTRates.FormattingEnabled = True
        Me.FTRates.Location = New System.Drawing.Point(289, 288)
        Me.FTRates.Name = "FTRates"
        Me.FTRates.Size = New System.Drawing.Size(95, 21)
        Me.FTRates.TabIndex = 24
        Me.FTRates.Tag = "EDR00017"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Enabled = False
        Me.Label7.Location = New System.Drawing.Point(188, 291)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 15)
        Me.Label7.TabIndex = 45
        Me.Label7.Tag = "EDR00017"
        Me.Label7.Text = "_Hodnocení:"
        '
        'FTVerifing
        '
        Me.FTVerifing.AutoSize = True
        Me.FTVerifing.Enabled = False
        Me.FTVerifing.Location = New System.Drawing.Point(189, 270)
        Me.FTVerifing.Name = "FTVerifing"
        Me.FTVerifing.Size = New System.Drawing.Size(15, 14)
        Me.FTVerifing.TabIndex = 22
        Me.FTVerifing.Tag = ""
        Me.FTVerifing.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(345, 243)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 15)
        Me.Label6.TabIndex = 43
        Me.Label6.Tag = "EDR00015"
        Me.Label6.Text = "_min."
        '
        'FTTime
        '
        Me.FTTime.Enabled = False
        Me.FTTime.Location = New System.Drawing.Point(289, 241)
        Me.FTTime.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.FTTime.Name = "FTTime"
        Me.FTTime.Size = New System.Drawing.Size(50, 20)
        Me.FTTime.TabIndex = 20
        Me.FTTime.Tag = "EDR00014"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Location = New System.Drawing.Point(188, 243)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 15)
        Me.Label5.TabIndex = 40
        Me.Label5.Tag = "EDR00014"
        Me.Label5.Text = "_Doba přípravy:"
        '
        'FTUnit
        '
        Me.FTUnit.Enabled = False
        Me.FTUnit.FormattingEnabled = True
        Me.FTUnit.Location = New System.Drawing.Point(348, 216)
        Me.FTUnit.Name = "FTUnit"
        Me.FTUnit.Size = New System.Drawing.Size(142, 21)
        Me.FTUnit.TabIndex = 18
        Me.FTUnit.Tag = "EDR00013"
        '
        'FTBodyCount
        '
        Me.FTBodyCount.Enabled = False
        Me.FTBodyCount.Location = New System.Drawing.Point(291, 192)
        Me.FTBodyCount.Name = "FTBodyCount"
        Me.FTBodyCount.Size = New System.Drawing.Size(50, 20)
        Me.FTBodyCount.TabIndex = 16
        Me.FTBodyCount.Tag = "EDR00013"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Enabled = False
        Me.Label4.Location = New System.Drawing.Point(188, 194)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 15)
        Me.Label4.TabIndex = 34
        Me.Label4.Tag = "EDR00013"
        Me.Label4.Text = "_Množství:"
        '
        'FTNotConversion
        '
        Me.FTNotConversion.AutoSize = True
        Me.FTNotConversion.Enabled = False
        Me.FTNotConversion.Location = New System.Drawing.Point(191, 175)
        Me.FTNotConversion.Name = "FTNotConversion"
        Me.FTNotConversion.Size = New System.Drawing.Size(15, 14)
        Me.FTNotConversion.TabIndex = 14
        Me.FTNotConversion.Tag = ""
        Me.FTNotConversion.UseVisualStyleBackColor = True
        '
        'FTDate
        '
        Me.FTDate.CustomFormat = ""
        Me.FTDate.Enabled = False
        Me.FTDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FTDate.Location = New System.Drawing.Point(291, 50)
        Me.FTDate.Name = "FTDate"
        Me.FTDate.Size = New System.Drawing.Size(131, 20)
        Me.FTDate.TabIndex = 4
        Me.FTDate.Tag = "EDR00011"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Enabled = False
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(188, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 15)
        Me.Label3.TabIndex = 31
        Me.Label3.Tag = "EDR00011"
        Me.Label3.Text = "_Datum:"
        '
        'FTCategory
        '
        Me.FTCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCategory.Enabled = False
        Me.FTCategory.FormattingEnabled = True
        Me.FTCategory.Location = New System.Drawing.Point(291, 26)
        Me.FTCategory.Name = "FTCategory"
        Me.FTCategory.Size = New System.Drawing.Size(335, 21)
        Me.FTCategory.TabIndex = 2
        Me.FTCategory.Tag = "EDR00010"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Enabled = False
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(188, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 29
        Me.Label2.Tag = "EDR00010"
        Me.Label2.Text = "_Kategorie:"
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(148, 30)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox2.TabIndex = 1
        Me.CheckBox2.Tag = ""
        Me.CheckBox2.Text = " "
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(148, 54)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Tag = ""
        Me.CheckBox3.Text = " "
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(148, 78)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Tag = ""
        Me.CheckBox4.Text = " "
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(148, 101)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox5.TabIndex = 7
        Me.CheckBox5.Tag = ""
        Me.CheckBox5.Text = " "
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Enabled = False
        Me.Label10.Location = New System.Drawing.Point(188, 218)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(118, 15)
        Me.Label10.TabIndex = 34
        Me.Label10.Tag = "EDR00074"
        Me.Label10.Text = "_Jednotka množství:"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(148, 173)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox1.TabIndex = 13
        Me.CheckBox1.Tag = ""
        Me.CheckBox1.Text = " "
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(148, 195)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox6.TabIndex = 15
        Me.CheckBox6.Tag = ""
        Me.CheckBox6.Text = " "
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(148, 219)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox7.TabIndex = 17
        Me.CheckBox7.Tag = ""
        Me.CheckBox7.Text = " "
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(148, 243)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox8.TabIndex = 19
        Me.CheckBox8.Tag = ""
        Me.CheckBox8.Text = " "
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(148, 268)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox9.TabIndex = 21
        Me.CheckBox9.Tag = ""
        Me.CheckBox9.Text = " "
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(148, 291)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox10.TabIndex = 23
        Me.CheckBox10.Tag = ""
        Me.CheckBox10.Text = " "
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Location = New System.Drawing.Point(148, 314)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox11.TabIndex = 25
        Me.CheckBox11.Tag = ""
        Me.CheckBox11.Text = " "
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Location = New System.Drawing.Point(148, 337)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox12.TabIndex = 27
        Me.CheckBox12.Tag = ""
        Me.CheckBox12.Text = " "
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Location = New System.Drawing.Point(148, 360)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox13.TabIndex = 29
        Me.CheckBox13.Tag = ""
        Me.CheckBox13.Text = " "
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Location = New System.Drawing.Point(148, 385)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox14.TabIndex = 31
        Me.CheckBox14.Tag = ""
        Me.CheckBox14.Text = " "
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Location = New System.Drawing.Point(148, 408)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox15.TabIndex = 33
        Me.CheckBox15.Tag = ""
        Me.CheckBox15.Text = " "
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'FTUserItem3
        '
        Me.FTUserItem3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem3.Enabled = False
        Me.FTUserItem3.FormattingEnabled = True
        Me.FTUserItem3.Location = New System.Drawing.Point(318, 535)
        Me.FTUserItem3.Name = "FTUserItem3"
        Me.FTUserItem3.Size = New System.Drawing.Size(250, 21)
        Me.FTUserItem3.TabIndex = 44
        '
        'FTUserItem2
        '
        Me.FTUserItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem2.Enabled = False
        Me.FTUserItem2.FormattingEnabled = True
        Me.FTUserItem2.Location = New System.Drawing.Point(318, 510)
        Me.FTUserItem2.Name = "FTUserItem2"
        Me.FTUserItem2.Size = New System.Drawing.Size(250, 21)
        Me.FTUserItem2.TabIndex = 42
        '
        'FTUserItem1
        '
        Me.FTUserItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem1.Enabled = False
        Me.FTUserItem1.FormattingEnabled = True
        Me.FTUserItem1.Location = New System.Drawing.Point(318, 485)
        Me.FTUserItem1.Name = "FTUserItem1"
        Me.FTUserItem1.Size = New System.Drawing.Size(250, 21)
        Me.FTUserItem1.TabIndex = 40
        '
        'FLUserItem3
        '
        Me.FLUserItem3.AutoSize = True
        Me.FLUserItem3.Enabled = False
        Me.FLUserItem3.Location = New System.Drawing.Point(188, 538)
        Me.FLUserItem3.Name = "FLUserItem3"
        Me.FLUserItem3.Size = New System.Drawing.Size(52, 15)
        Me.FLUserItem3.TabIndex = 54
        Me.FLUserItem3.Text = "Label12"
        '
        'FLUserItem2
        '
        Me.FLUserItem2.AutoSize = True
        Me.FLUserItem2.Enabled = False
        Me.FLUserItem2.Location = New System.Drawing.Point(187, 513)
        Me.FLUserItem2.Name = "FLUserItem2"
        Me.FLUserItem2.Size = New System.Drawing.Size(55, 15)
        Me.FLUserItem2.TabIndex = 53
        Me.FLUserItem2.Text = "Label11:"
        '
        'FLUserItem1
        '
        Me.FLUserItem1.AutoSize = True
        Me.FLUserItem1.Enabled = False
        Me.FLUserItem1.Location = New System.Drawing.Point(187, 488)
        Me.FLUserItem1.Name = "FLUserItem1"
        Me.FLUserItem1.Size = New System.Drawing.Size(55, 15)
        Me.FLUserItem1.TabIndex = 52
        Me.FLUserItem1.Text = "Label10:"
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Location = New System.Drawing.Point(148, 486)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox16.TabIndex = 39
        Me.CheckBox16.Tag = ""
        Me.CheckBox16.Text = " "
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Location = New System.Drawing.Point(148, 511)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox17.TabIndex = 41
        Me.CheckBox17.Tag = ""
        Me.CheckBox17.Text = " "
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Location = New System.Drawing.Point(148, 539)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox18.TabIndex = 43
        Me.CheckBox18.Tag = ""
        Me.CheckBox18.Text = " "
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Enabled = False
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(207, 77)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(87, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Tag = "EDR00023"
        Me.Label1.Text = "_Online recept"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Location = New System.Drawing.Point(207, 172)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(128, 15)
        Me.Label12.TabIndex = 58
        Me.Label12.Tag = "EDR00012"
        Me.Label12.Text = "_Přepočítávat suroviny"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Location = New System.Drawing.Point(205, 267)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(79, 15)
        Me.Label13.TabIndex = 59
        Me.Label13.Tag = "EDR00016"
        Me.Label13.Text = "_Vyzkoušeno"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Enabled = False
        Me.Label14.Location = New System.Drawing.Point(205, 313)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(62, 15)
        Me.Label14.TabIndex = 60
        Me.Label14.Tag = "EDR00022"
        Me.Label14.Text = "_Oblíbený"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Enabled = False
        Me.Label15.Location = New System.Drawing.Point(205, 384)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 15)
        Me.Label15.TabIndex = 61
        Me.Label15.Tag = "EDR00020"
        Me.Label15.Text = "_Bio"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Enabled = False
        Me.Label16.Location = New System.Drawing.Point(207, 410)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(90, 15)
        Me.Label16.TabIndex = 62
        Me.Label16.Tag = "EDR00021"
        Me.Label16.Text = "_Chybný recept"
        '
        'FLInfo
        '
        Me.FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FLInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FLInfo.Location = New System.Drawing.Point(145, 574)
        Me.FLInfo.Name = "FLInfo"
        Me.FLInfo.Size = New System.Drawing.Size(375, 12)
        Me.FLInfo.TabIndex = 65
        '
        'FTSubCategory
        '
        Me.FTSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTSubCategory.Enabled = False
        Me.FTSubCategory.FormattingEnabled = True
        Me.FTSubCategory.Location = New System.Drawing.Point(318, 432)
        Me.FTSubCategory.Name = "FTSubCategory"
        Me.FTSubCategory.Size = New System.Drawing.Size(250, 21)
        Me.FTSubCategory.TabIndex = 36
        Me.FTSubCategory.Tag = "EDR00064"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Enabled = False
        Me.Label17.Location = New System.Drawing.Point(186, 435)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 15)
        Me.Label17.TabIndex = 66
        Me.Label17.Tag = "EDR00064"
        Me.Label17.Text = "_Podkategorie:"
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Location = New System.Drawing.Point(148, 433)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox19.TabIndex = 35
        Me.CheckBox19.Tag = ""
        Me.CheckBox19.Text = " "
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'FTLanguage
        '
        Me.FTLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTLanguage.Enabled = False
        Me.FTLanguage.FormattingEnabled = True
        Me.FTLanguage.Location = New System.Drawing.Point(318, 459)
        Me.FTLanguage.Name = "FTLanguage"
        Me.FTLanguage.Size = New System.Drawing.Size(250, 21)
        Me.FTLanguage.TabIndex = 38
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Enabled = False
        Me.Label18.Location = New System.Drawing.Point(188, 461)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(47, 15)
        Me.Label18.TabIndex = 67
        Me.Label18.Tag = "EDR00065"
        Me.Label18.Text = "_Jazyk:"
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Location = New System.Drawing.Point(148, 459)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox20.TabIndex = 37
        Me.CheckBox20.Text = " "
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Location = New System.Drawing.Point(148, 124)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox21.TabIndex = 9
        Me.CheckBox21.Text = " "
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Enabled = False
        Me.Label19.Location = New System.Drawing.Point(188, 124)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(45, 15)
        Me.Label19.TabIndex = 69
        Me.Label19.Tag = "EDR00008"
        Me.Label19.Text = "_Autor:"
        '
        'FTAuthor
        '
        Me.FTAuthor.Enabled = False
        Me.FTAuthor.Location = New System.Drawing.Point(291, 123)
        Me.FTAuthor.MaxLength = 100
        Me.FTAuthor.Name = "FTAuthor"
        Me.FTAuthor.Size = New System.Drawing.Size(335, 20)
        Me.FTAuthor.TabIndex = 10
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(147, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(20, 19)
        Me.Button1.TabIndex = 70
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(173, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(20, 19)
        Me.Button2.TabIndex = 71
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Enabled = False
        Me.Label20.Location = New System.Drawing.Point(251, 100)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 15)
        Me.Label20.TabIndex = 72
        Me.Label20.Text = "http://"
        '
        'FTComment
        '
        Me.FTComment.Enabled = False
        Me.FTComment.Location = New System.Drawing.Point(291, 149)
        Me.FTComment.Name = "FTComment"
        Me.FTComment.Size = New System.Drawing.Size(335, 20)
        Me.FTComment.TabIndex = 12
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Enabled = False
        Me.Label90.Location = New System.Drawing.Point(188, 150)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(76, 15)
        Me.Label90.TabIndex = 75
        Me.Label90.Tag = "EDR00006"
        Me.Label90.Text = "_Poznámka:"
        '
        'CheckBox90
        '
        Me.CheckBox90.AutoSize = True
        Me.CheckBox90.Location = New System.Drawing.Point(148, 150)
        Me.CheckBox90.Name = "CheckBox90"
        Me.CheckBox90.Size = New System.Drawing.Size(29, 19)
        Me.CheckBox90.TabIndex = 11
        Me.CheckBox90.Text = " "
        Me.CheckBox90.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(428, 398)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(76, 15)
        Me.Label21.TabIndex = 76
        Me.Label21.Text = "RecipePack:"
        Me.Label21.Visible = False
        '
        'FTRecipePack
        '
        Me.FTRecipePack.Location = New System.Drawing.Point(510, 395)
        Me.FTRecipePack.Name = "FTRecipePack"
        Me.FTRecipePack.Size = New System.Drawing.Size(116, 20)
        Me.FTRecipePack.TabIndex = 77
        Me.FTRecipePack.Visible = False
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Location = New System.Drawing.Point(394, 398)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(15, 14)
        Me.CheckBox22.TabIndex = 78
        Me.CheckBox22.UseVisualStyleBackColor = True
        Me.CheckBox22.Visible = False
        '
        'FMassCorrection
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(681, 600)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.FTRecipePack)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.FTComment)
        Me.Controls.Add(Me.Label90)
        Me.Controls.Add(Me.CheckBox90)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.FTAuthor)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.FTLanguage)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.FTSubCategory)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.FLInfo)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.FTUserItem3)
        Me.Controls.Add(Me.FTUserItem2)
        Me.Controls.Add(Me.FTUserItem1)
        Me.Controls.Add(Me.FLUserItem3)
        Me.Controls.Add(Me.FLUserItem2)
        Me.Controls.Add(Me.FLUserItem1)
        Me.Controls.Add(Me.FTWWW1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.FTIsOnline)
        Me.Controls.Add(Me.FTFavourite)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.CheckBox9)
        Me.Controls.Add(Me.CheckBox8)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.CheckBox6)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.CheckBox3)
        Me.Controls.Add(Me.CheckBox2)
        Me.Controls.Add(Me.FTIsErrorRecipe)
        Me.Controls.Add(Me.FTIsBio)
        Me.Controls.Add(Me.FTCountry)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.FTDifficulty)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.FTRates)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.FTVerifing)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.FTTime)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.FTUnit)
        Me.Controls.Add(Me.FTBodyCount)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.FTNotConversion)
        Me.Controls.Add(Me.FTDate)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.FTCategory)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FMassCorrection"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "MAC00001"
        Me.Text = "_Hromadna oprava"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FTTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FTBodyCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserDialogP As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents FTWWW1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FTIsOnline As System.Windows.Forms.CheckBox
    Friend WithEvents FTFavourite As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsErrorRecipe As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsBio As System.Windows.Forms.CheckBox
    Friend WithEvents FTCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FTDifficulty As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FTRates As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents FTVerifing As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FTTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FTUnit As System.Windows.Forms.ComboBox
    Friend WithEvents FTBodyCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents FTNotConversion As System.Windows.Forms.CheckBox
    Friend WithEvents FTDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FTCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents FTUserItem3 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents FLUserItem3 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem2 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents FLInfo As System.Windows.Forms.Label
    Friend WithEvents FTSubCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents CheckBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents FTLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CheckBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents FTAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents FTComment As System.Windows.Forms.TextBox
    Friend WithEvents Label90 As System.Windows.Forms.Label
    Friend WithEvents CheckBox90 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents FTRecipePack As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox22 As System.Windows.Forms.CheckBox

End Class

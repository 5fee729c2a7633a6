<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FSearch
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSearch))
    Me.FTAuthor = New System.Windows.Forms.TextBox
    Me.Label19 = New System.Windows.Forms.Label
    Me.FTLanguage = New System.Windows.Forms.ComboBox
    Me.Label18 = New System.Windows.Forms.Label
    Me.FTSubCategory = New System.Windows.Forms.ComboBox
    Me.Label17 = New System.Windows.Forms.Label
    Me.FLInfo = New System.Windows.Forms.Label
    Me.FTUserItem3 = New System.Windows.Forms.ComboBox
    Me.FTUserItem2 = New System.Windows.Forms.ComboBox
    Me.FTUserItem1 = New System.Windows.Forms.ComboBox
    Me.FLUserItem3 = New System.Windows.Forms.Label
    Me.FLUserItem2 = New System.Windows.Forms.Label
    Me.FLUserItem1 = New System.Windows.Forms.Label
    Me.FTWWW1 = New System.Windows.Forms.TextBox
    Me.Label11 = New System.Windows.Forms.Label
    Me.FTCountry = New System.Windows.Forms.ComboBox
    Me.Label9 = New System.Windows.Forms.Label
    Me.FTDifficulty = New System.Windows.Forms.ComboBox
    Me.Label8 = New System.Windows.Forms.Label
    Me.FTRates = New System.Windows.Forms.ComboBox
    Me.Label7 = New System.Windows.Forms.Label
    Me.Label6 = New System.Windows.Forms.Label
    Me.FTTimeFrom = New System.Windows.Forms.NumericUpDown
    Me.Label5 = New System.Windows.Forms.Label
    Me.FTDateFrom = New System.Windows.Forms.DateTimePicker
    Me.Label3 = New System.Windows.Forms.Label
    Me.FTCategory = New System.Windows.Forms.ComboBox
    Me.Label2 = New System.Windows.Forms.Label
    Me.Cancel_Button = New System.Windows.Forms.Button
    Me.OK_Button = New System.Windows.Forms.Button
    Me.PictureBox1 = New System.Windows.Forms.PictureBox
    Me.FTIsOnline = New System.Windows.Forms.CheckBox
    Me.Label1 = New System.Windows.Forms.Label
    Me.FTName = New System.Windows.Forms.TextBox
    Me.Label12 = New System.Windows.Forms.Label
    Me.Label20 = New System.Windows.Forms.Label
    Me.FTTimeTo = New System.Windows.Forms.NumericUpDown
    Me.Label21 = New System.Windows.Forms.Label
    Me.Label22 = New System.Windows.Forms.Label
    Me.FTDateTo = New System.Windows.Forms.DateTimePicker
    Me.Label4 = New System.Windows.Forms.Label
    Me.Label10 = New System.Windows.Forms.Label
    Me.FTIngredients = New System.Windows.Forms.TextBox
    Me.FTProcedures = New System.Windows.Forms.TextBox
    Me.FTVerifing = New System.Windows.Forms.CheckBox
    Me.FTFavourite = New System.Windows.Forms.CheckBox
    Me.FTIsBio = New System.Windows.Forms.CheckBox
    Me.FTIsErrorRecipe = New System.Windows.Forms.CheckBox
    Me.Label13 = New System.Windows.Forms.Label
    Me.FTNote = New System.Windows.Forms.TextBox
    Me.FTIsPicture = New System.Windows.Forms.CheckBox
    Me.FTIsVideo = New System.Windows.Forms.CheckBox
    Me.FTIsOwn = New System.Windows.Forms.CheckBox
    Me.Button_Clear = New System.Windows.Forms.Button
    Me.FTAdminSend = New System.Windows.Forms.CheckBox
    Me.FTAdminSending = New System.Windows.Forms.CheckBox
    Me.Label14 = New System.Windows.Forms.Label
    Me.FTPack = New System.Windows.Forms.TextBox
    Me.FTIsPremiumRecipe = New System.Windows.Forms.CheckBox
    Me.Tim = New System.Windows.Forms.Timer(Me.components)
    CType(Me.FTTimeFrom, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.FTTimeTo, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'FTAuthor
    '
    Me.FTAuthor.Location = New System.Drawing.Point(341, 228)
    Me.FTAuthor.Name = "FTAuthor"
    Me.FTAuthor.Size = New System.Drawing.Size(386, 20)
    Me.FTAuthor.TabIndex = 10
    '
    'Label19
    '
    Me.Label19.AutoSize = True
    Me.Label19.Location = New System.Drawing.Point(191, 229)
    Me.Label19.Name = "Label19"
    Me.Label19.Size = New System.Drawing.Size(45, 15)
    Me.Label19.TabIndex = 136
    Me.Label19.Tag = "EDR00008"
    Me.Label19.Text = "_Autor:"
    '
    'FTLanguage
    '
    Me.FTLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTLanguage.FormattingEnabled = True
    Me.FTLanguage.Location = New System.Drawing.Point(323, 549)
    Me.FTLanguage.Name = "FTLanguage"
    Me.FTLanguage.Size = New System.Drawing.Size(250, 21)
    Me.FTLanguage.TabIndex = 24
    '
    'Label18
    '
    Me.Label18.AutoSize = True
    Me.Label18.Location = New System.Drawing.Point(191, 551)
    Me.Label18.Name = "Label18"
    Me.Label18.Size = New System.Drawing.Size(47, 15)
    Me.Label18.TabIndex = 135
    Me.Label18.Tag = "EDR00065"
    Me.Label18.Text = "_Jazyk:"
    '
    'FTSubCategory
    '
    Me.FTSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTSubCategory.FormattingEnabled = True
    Me.FTSubCategory.Location = New System.Drawing.Point(323, 522)
    Me.FTSubCategory.Name = "FTSubCategory"
    Me.FTSubCategory.Size = New System.Drawing.Size(250, 21)
    Me.FTSubCategory.TabIndex = 23
    Me.FTSubCategory.Tag = "EDR00064"
    '
    'Label17
    '
    Me.Label17.AutoSize = True
    Me.Label17.Location = New System.Drawing.Point(191, 525)
    Me.Label17.Name = "Label17"
    Me.Label17.Size = New System.Drawing.Size(90, 15)
    Me.Label17.TabIndex = 134
    Me.Label17.Tag = "EDR00064"
    Me.Label17.Text = "_Podkategorie:"
    '
    'FLInfo
    '
    Me.FLInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.FLInfo.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.FLInfo.Location = New System.Drawing.Point(286, 666)
    Me.FLInfo.Name = "FLInfo"
    Me.FLInfo.Size = New System.Drawing.Size(295, 20)
    Me.FLInfo.TabIndex = 133
    '
    'FTUserItem3
    '
    Me.FTUserItem3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTUserItem3.FormattingEnabled = True
    Me.FTUserItem3.Location = New System.Drawing.Point(323, 628)
    Me.FTUserItem3.Name = "FTUserItem3"
    Me.FTUserItem3.Size = New System.Drawing.Size(250, 21)
    Me.FTUserItem3.TabIndex = 27
    '
    'FTUserItem2
    '
    Me.FTUserItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTUserItem2.FormattingEnabled = True
    Me.FTUserItem2.Location = New System.Drawing.Point(323, 603)
    Me.FTUserItem2.Name = "FTUserItem2"
    Me.FTUserItem2.Size = New System.Drawing.Size(250, 21)
    Me.FTUserItem2.TabIndex = 26
    '
    'FTUserItem1
    '
    Me.FTUserItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTUserItem1.FormattingEnabled = True
    Me.FTUserItem1.Location = New System.Drawing.Point(323, 578)
    Me.FTUserItem1.Name = "FTUserItem1"
    Me.FTUserItem1.Size = New System.Drawing.Size(250, 21)
    Me.FTUserItem1.TabIndex = 25
    '
    'FLUserItem3
    '
    Me.FLUserItem3.AutoSize = True
    Me.FLUserItem3.Location = New System.Drawing.Point(191, 631)
    Me.FLUserItem3.Name = "FLUserItem3"
    Me.FLUserItem3.Size = New System.Drawing.Size(52, 15)
    Me.FLUserItem3.TabIndex = 127
    Me.FLUserItem3.Text = "Label12"
    '
    'FLUserItem2
    '
    Me.FLUserItem2.AutoSize = True
    Me.FLUserItem2.Location = New System.Drawing.Point(191, 606)
    Me.FLUserItem2.Name = "FLUserItem2"
    Me.FLUserItem2.Size = New System.Drawing.Size(55, 15)
    Me.FLUserItem2.TabIndex = 126
    Me.FLUserItem2.Text = "Label11:"
    '
    'FLUserItem1
    '
    Me.FLUserItem1.AutoSize = True
    Me.FLUserItem1.Location = New System.Drawing.Point(191, 581)
    Me.FLUserItem1.Name = "FLUserItem1"
    Me.FLUserItem1.Size = New System.Drawing.Size(55, 15)
    Me.FLUserItem1.TabIndex = 125
    Me.FLUserItem1.Text = "Label10:"
    '
    'FTWWW1
    '
    Me.FTWWW1.Location = New System.Drawing.Point(341, 202)
    Me.FTWWW1.Name = "FTWWW1"
    Me.FTWWW1.Size = New System.Drawing.Size(386, 20)
    Me.FTWWW1.TabIndex = 9
    Me.FTWWW1.Tag = "EDR00030"
    '
    'Label11
    '
    Me.Label11.AutoSize = True
    Me.Label11.Location = New System.Drawing.Point(191, 205)
    Me.Label11.Name = "Label11"
    Me.Label11.Size = New System.Drawing.Size(46, 15)
    Me.Label11.TabIndex = 124
    Me.Label11.Tag = "EDR00030"
    Me.Label11.Text = "_Www:"
    '
    'FTCountry
    '
    Me.FTCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTCountry.FormattingEnabled = True
    Me.FTCountry.Location = New System.Drawing.Point(341, 408)
    Me.FTCountry.Name = "FTCountry"
    Me.FTCountry.Size = New System.Drawing.Size(240, 21)
    Me.FTCountry.TabIndex = 18
    Me.FTCountry.Tag = "EDR00019"
    '
    'Label9
    '
    Me.Label9.AutoSize = True
    Me.Label9.Location = New System.Drawing.Point(191, 411)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(49, 15)
    Me.Label9.TabIndex = 123
    Me.Label9.Tag = "EDR00019"
    Me.Label9.Text = "_Země:"
    '
    'FTDifficulty
    '
    Me.FTDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTDifficulty.FormattingEnabled = True
    Me.FTDifficulty.Location = New System.Drawing.Point(341, 373)
    Me.FTDifficulty.Name = "FTDifficulty"
    Me.FTDifficulty.Size = New System.Drawing.Size(133, 21)
    Me.FTDifficulty.TabIndex = 17
    Me.FTDifficulty.Tag = "EDR00018"
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(191, 376)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(73, 15)
    Me.Label8.TabIndex = 122
    Me.Label8.Tag = "EDR00018"
    Me.Label8.Text = "_Náročnost:"
    '
    'FTRates
    '
    Me.FTRates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTRates.FormattingEnabled = True
    Me.FTRates.Location = New System.Drawing.Point(341, 347)
    Me.FTRates.Name = "FTRates"
    Me.FTRates.Size = New System.Drawing.Size(133, 21)
    Me.FTRates.TabIndex = 16
    Me.FTRates.Tag = "EDR00017"
    '
    'Label7
    '
    Me.Label7.AutoSize = True
    Me.Label7.Location = New System.Drawing.Point(191, 350)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(77, 15)
    Me.Label7.TabIndex = 121
    Me.Label7.Tag = "EDR00017"
    Me.Label7.Text = "_Hodnocení:"
    '
    'Label6
    '
    Me.Label6.AutoSize = True
    Me.Label6.Location = New System.Drawing.Point(528, 255)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(38, 15)
    Me.Label6.TabIndex = 120
    Me.Label6.Tag = "EDR00015"
    Me.Label6.Text = "_min."
    '
    'FTTimeFrom
    '
    Me.FTTimeFrom.Location = New System.Drawing.Point(373, 253)
    Me.FTTimeFrom.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
    Me.FTTimeFrom.Name = "FTTimeFrom"
    Me.FTTimeFrom.Size = New System.Drawing.Size(50, 20)
    Me.FTTimeFrom.TabIndex = 11
    Me.FTTimeFrom.Tag = "EDR00014"
    '
    'Label5
    '
    Me.Label5.AutoSize = True
    Me.Label5.Location = New System.Drawing.Point(191, 255)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(92, 15)
    Me.Label5.TabIndex = 117
    Me.Label5.Tag = "EDR00014"
    Me.Label5.Text = "_Doba přípravy:"
    '
    'FTDateFrom
    '
    Me.FTDateFrom.CustomFormat = ""
    Me.FTDateFrom.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.FTDateFrom.Location = New System.Drawing.Point(374, 155)
    Me.FTDateFrom.Name = "FTDateFrom"
    Me.FTDateFrom.Size = New System.Drawing.Size(103, 20)
    Me.FTDateFrom.TabIndex = 6
    Me.FTDateFrom.Tag = "EDR00011"
    Me.FTDateFrom.Value = New Date(1900, 1, 1, 14, 21, 0, 0)
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label3.Location = New System.Drawing.Point(191, 158)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(54, 15)
    Me.Label3.TabIndex = 102
    Me.Label3.Tag = "EDR00011"
    Me.Label3.Text = "_Datum:"
    '
    'FTCategory
    '
    Me.FTCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.FTCategory.FormattingEnabled = True
    Me.FTCategory.Location = New System.Drawing.Point(341, 32)
    Me.FTCategory.Name = "FTCategory"
    Me.FTCategory.Size = New System.Drawing.Size(386, 21)
    Me.FTCategory.TabIndex = 2
    Me.FTCategory.Tag = "EDR00010"
    '
    'Label2
    '
    Me.Label2.AutoSize = True
    Me.Label2.BackColor = System.Drawing.Color.Transparent
    Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
    Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.Label2.Location = New System.Drawing.Point(191, 35)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(70, 15)
    Me.Label2.TabIndex = 99
    Me.Label2.Tag = "EDR00010"
    Me.Label2.Text = "_Kategorie:"
    '
    'Cancel_Button
    '
    Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Cancel_Button.Location = New System.Drawing.Point(583, 660)
    Me.Cancel_Button.Name = "Cancel_Button"
    Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
    Me.Cancel_Button.TabIndex = 29
    Me.Cancel_Button.Tag = "GLO00002"
    Me.Cancel_Button.Text = "_Cancel"
    Me.Cancel_Button.UseVisualStyleBackColor = True
    '
    'OK_Button
    '
    Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
    Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.OK_Button.Location = New System.Drawing.Point(656, 660)
    Me.OK_Button.Name = "OK_Button"
    Me.OK_Button.Size = New System.Drawing.Size(67, 23)
    Me.OK_Button.TabIndex = 28
    Me.OK_Button.Tag = "GLO00001"
    Me.OK_Button.Text = "_OK"
    Me.OK_Button.UseVisualStyleBackColor = True
    '
    'PictureBox1
    '
    Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
    Me.PictureBox1.Location = New System.Drawing.Point(-1, 0)
    Me.PictureBox1.Name = "PictureBox1"
    Me.PictureBox1.Size = New System.Drawing.Size(177, 720)
    Me.PictureBox1.TabIndex = 137
    Me.PictureBox1.TabStop = False
    '
    'FTIsOnline
    '
    Me.FTIsOnline.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsOnline.Checked = True
    Me.FTIsOnline.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsOnline.Location = New System.Drawing.Point(191, 181)
    Me.FTIsOnline.Name = "FTIsOnline"
    Me.FTIsOnline.Size = New System.Drawing.Size(164, 19)
    Me.FTIsOnline.TabIndex = 8
    Me.FTIsOnline.Tag = "EDR00023"
    Me.FTIsOnline.Text = "_Online recept:"
    Me.FTIsOnline.ThreeState = True
    Me.FTIsOnline.UseVisualStyleBackColor = True
    '
    'Label1
    '
    Me.Label1.AutoSize = True
    Me.Label1.Location = New System.Drawing.Point(191, 11)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(51, 15)
    Me.Label1.TabIndex = 140
    Me.Label1.Tag = "EDR00009"
    Me.Label1.Text = "_Název:"
    '
    'FTName
    '
    Me.FTName.Location = New System.Drawing.Point(341, 8)
    Me.FTName.Name = "FTName"
    Me.FTName.Size = New System.Drawing.Size(386, 20)
    Me.FTName.TabIndex = 1
    '
    'Label12
    '
    Me.Label12.AutoSize = True
    Me.Label12.Location = New System.Drawing.Point(337, 255)
    Me.Label12.Name = "Label12"
    Me.Label12.Size = New System.Drawing.Size(24, 15)
    Me.Label12.TabIndex = 142
    Me.Label12.Tag = "SER00002"
    Me.Label12.Text = "od:"
    '
    'Label20
    '
    Me.Label20.AutoSize = True
    Me.Label20.Location = New System.Drawing.Point(439, 255)
    Me.Label20.Name = "Label20"
    Me.Label20.Size = New System.Drawing.Size(24, 15)
    Me.Label20.TabIndex = 143
    Me.Label20.Tag = "SER00003"
    Me.Label20.Text = "do:"
    '
    'FTTimeTo
    '
    Me.FTTimeTo.Location = New System.Drawing.Point(469, 253)
    Me.FTTimeTo.Name = "FTTimeTo"
    Me.FTTimeTo.Size = New System.Drawing.Size(50, 20)
    Me.FTTimeTo.TabIndex = 12
    '
    'Label21
    '
    Me.Label21.AutoSize = True
    Me.Label21.Location = New System.Drawing.Point(338, 158)
    Me.Label21.Name = "Label21"
    Me.Label21.Size = New System.Drawing.Size(24, 15)
    Me.Label21.TabIndex = 145
    Me.Label21.Tag = "SER00002"
    Me.Label21.Text = "od:"
    '
    'Label22
    '
    Me.Label22.AutoSize = True
    Me.Label22.Location = New System.Drawing.Point(504, 158)
    Me.Label22.Name = "Label22"
    Me.Label22.Size = New System.Drawing.Size(24, 15)
    Me.Label22.TabIndex = 146
    Me.Label22.Tag = "SER00003"
    Me.Label22.Text = "do:"
    '
    'FTDateTo
    '
    Me.FTDateTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
    Me.FTDateTo.Location = New System.Drawing.Point(537, 155)
    Me.FTDateTo.Name = "FTDateTo"
    Me.FTDateTo.Size = New System.Drawing.Size(103, 20)
    Me.FTDateTo.TabIndex = 7
    Me.FTDateTo.Tag = "EDR00011"
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(191, 61)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(63, 15)
    Me.Label4.TabIndex = 148
    Me.Label4.Tag = "SER00004"
    Me.Label4.Text = "_Suroviny:"
    '
    'Label10
    '
    Me.Label10.AutoSize = True
    Me.Label10.Location = New System.Drawing.Point(191, 87)
    Me.Label10.Name = "Label10"
    Me.Label10.Size = New System.Drawing.Size(55, 15)
    Me.Label10.TabIndex = 149
    Me.Label10.Tag = "EDR00004"
    Me.Label10.Text = "_Postup:"
    '
    'FTIngredients
    '
    Me.FTIngredients.Location = New System.Drawing.Point(341, 58)
    Me.FTIngredients.Name = "FTIngredients"
    Me.FTIngredients.Size = New System.Drawing.Size(386, 20)
    Me.FTIngredients.TabIndex = 3
    '
    'FTProcedures
    '
    Me.FTProcedures.Location = New System.Drawing.Point(341, 84)
    Me.FTProcedures.Name = "FTProcedures"
    Me.FTProcedures.Size = New System.Drawing.Size(386, 20)
    Me.FTProcedures.TabIndex = 4
    '
    'FTVerifing
    '
    Me.FTVerifing.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTVerifing.Checked = True
    Me.FTVerifing.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTVerifing.Location = New System.Drawing.Point(191, 322)
    Me.FTVerifing.Name = "FTVerifing"
    Me.FTVerifing.Size = New System.Drawing.Size(164, 19)
    Me.FTVerifing.TabIndex = 14
    Me.FTVerifing.Tag = "EDR00016"
    Me.FTVerifing.Text = "_Vyzkoušeno:"
    Me.FTVerifing.ThreeState = True
    Me.FTVerifing.UseVisualStyleBackColor = True
    '
    'FTFavourite
    '
    Me.FTFavourite.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTFavourite.Checked = True
    Me.FTFavourite.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTFavourite.Location = New System.Drawing.Point(476, 322)
    Me.FTFavourite.Name = "FTFavourite"
    Me.FTFavourite.Size = New System.Drawing.Size(164, 19)
    Me.FTFavourite.TabIndex = 15
    Me.FTFavourite.Tag = "EDR00022"
    Me.FTFavourite.Text = "_Oblíbený:"
    Me.FTFavourite.ThreeState = True
    Me.FTFavourite.UseVisualStyleBackColor = True
    '
    'FTIsBio
    '
    Me.FTIsBio.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsBio.Checked = True
    Me.FTIsBio.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsBio.Location = New System.Drawing.Point(191, 453)
    Me.FTIsBio.Name = "FTIsBio"
    Me.FTIsBio.Size = New System.Drawing.Size(164, 19)
    Me.FTIsBio.TabIndex = 19
    Me.FTIsBio.Tag = "EDR00020"
    Me.FTIsBio.Text = "_Bio:"
    Me.FTIsBio.ThreeState = True
    Me.FTIsBio.UseVisualStyleBackColor = True
    '
    'FTIsErrorRecipe
    '
    Me.FTIsErrorRecipe.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsErrorRecipe.Checked = True
    Me.FTIsErrorRecipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsErrorRecipe.Location = New System.Drawing.Point(476, 453)
    Me.FTIsErrorRecipe.Name = "FTIsErrorRecipe"
    Me.FTIsErrorRecipe.Size = New System.Drawing.Size(164, 19)
    Me.FTIsErrorRecipe.TabIndex = 20
    Me.FTIsErrorRecipe.Tag = "EDR00021"
    Me.FTIsErrorRecipe.Text = "_Chybný recept"
    Me.FTIsErrorRecipe.ThreeState = True
    Me.FTIsErrorRecipe.UseVisualStyleBackColor = True
    '
    'Label13
    '
    Me.Label13.AutoSize = True
    Me.Label13.Location = New System.Drawing.Point(191, 113)
    Me.Label13.Name = "Label13"
    Me.Label13.Size = New System.Drawing.Size(76, 15)
    Me.Label13.TabIndex = 156
    Me.Label13.Tag = "EDR00006"
    Me.Label13.Text = "_Poznámka:"
    '
    'FTNote
    '
    Me.FTNote.Location = New System.Drawing.Point(340, 110)
    Me.FTNote.Name = "FTNote"
    Me.FTNote.Size = New System.Drawing.Size(387, 20)
    Me.FTNote.TabIndex = 5
    '
    'FTIsPicture
    '
    Me.FTIsPicture.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsPicture.Checked = True
    Me.FTIsPicture.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsPicture.Location = New System.Drawing.Point(191, 478)
    Me.FTIsPicture.Name = "FTIsPicture"
    Me.FTIsPicture.Size = New System.Drawing.Size(164, 19)
    Me.FTIsPicture.TabIndex = 21
    Me.FTIsPicture.Tag = "SER00005"
    Me.FTIsPicture.Text = "_S obrázkem:"
    Me.FTIsPicture.ThreeState = True
    Me.FTIsPicture.UseVisualStyleBackColor = True
    '
    'FTIsVideo
    '
    Me.FTIsVideo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsVideo.Checked = True
    Me.FTIsVideo.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsVideo.Location = New System.Drawing.Point(476, 478)
    Me.FTIsVideo.Name = "FTIsVideo"
    Me.FTIsVideo.Size = New System.Drawing.Size(164, 19)
    Me.FTIsVideo.TabIndex = 22
    Me.FTIsVideo.Tag = "SER00006"
    Me.FTIsVideo.Text = "_S videem:"
    Me.FTIsVideo.ThreeState = True
    Me.FTIsVideo.UseVisualStyleBackColor = True
    '
    'FTIsOwn
    '
    Me.FTIsOwn.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.FTIsOwn.Checked = True
    Me.FTIsOwn.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsOwn.Location = New System.Drawing.Point(191, 299)
    Me.FTIsOwn.Name = "FTIsOwn"
    Me.FTIsOwn.Size = New System.Drawing.Size(164, 19)
    Me.FTIsOwn.TabIndex = 13
    Me.FTIsOwn.Tag = "SER00008"
    Me.FTIsOwn.Text = "_Vlastní recept:"
    Me.FTIsOwn.ThreeState = True
    Me.FTIsOwn.UseVisualStyleBackColor = True
    '
    'Button_Clear
    '
    Me.Button_Clear.FlatStyle = System.Windows.Forms.FlatStyle.System
    Me.Button_Clear.Location = New System.Drawing.Point(190, 660)
    Me.Button_Clear.Name = "Button_Clear"
    Me.Button_Clear.Size = New System.Drawing.Size(90, 23)
    Me.Button_Clear.TabIndex = 30
    Me.Button_Clear.Tag = "SER00009"
    Me.Button_Clear.Text = "_Vyčistit"
    Me.Button_Clear.UseVisualStyleBackColor = True
    '
    'FTAdminSend
    '
    Me.FTAdminSend.AutoSize = True
    Me.FTAdminSend.Checked = True
    Me.FTAdminSend.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTAdminSend.Location = New System.Drawing.Point(599, 523)
    Me.FTAdminSend.Name = "FTAdminSend"
    Me.FTAdminSend.Size = New System.Drawing.Size(94, 19)
    Me.FTAdminSend.TabIndex = 157
    Me.FTAdminSend.Text = "rAdminSend"
    Me.FTAdminSend.ThreeState = True
    Me.FTAdminSend.UseVisualStyleBackColor = True
    Me.FTAdminSend.Visible = False
    '
    'FTAdminSending
    '
    Me.FTAdminSending.AutoSize = True
    Me.FTAdminSending.Checked = True
    Me.FTAdminSending.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTAdminSending.Location = New System.Drawing.Point(599, 550)
    Me.FTAdminSending.Name = "FTAdminSending"
    Me.FTAdminSending.Size = New System.Drawing.Size(111, 19)
    Me.FTAdminSending.TabIndex = 158
    Me.FTAdminSending.Text = "rAdminSending"
    Me.FTAdminSending.ThreeState = True
    Me.FTAdminSending.UseVisualStyleBackColor = True
    Me.FTAdminSending.Visible = False
    '
    'Label14
    '
    Me.Label14.AutoSize = True
    Me.Label14.Location = New System.Drawing.Point(596, 609)
    Me.Label14.Name = "Label14"
    Me.Label14.Size = New System.Drawing.Size(37, 15)
    Me.Label14.TabIndex = 159
    Me.Label14.Text = "Pack:"
    Me.Label14.Visible = False
    '
    'FTPack
    '
    Me.FTPack.Location = New System.Drawing.Point(596, 627)
    Me.FTPack.Name = "FTPack"
    Me.FTPack.Size = New System.Drawing.Size(135, 20)
    Me.FTPack.TabIndex = 160
    Me.FTPack.Visible = False
    '
    'FTIsPremiumRecipe
    '
    Me.FTIsPremiumRecipe.AutoSize = True
    Me.FTIsPremiumRecipe.Checked = True
    Me.FTIsPremiumRecipe.CheckState = System.Windows.Forms.CheckState.Indeterminate
    Me.FTIsPremiumRecipe.Location = New System.Drawing.Point(599, 579)
    Me.FTIsPremiumRecipe.Name = "FTIsPremiumRecipe"
    Me.FTIsPremiumRecipe.Size = New System.Drawing.Size(125, 19)
    Me.FTIsPremiumRecipe.TabIndex = 161
    Me.FTIsPremiumRecipe.Text = "IsPremiumRecipe"
    Me.FTIsPremiumRecipe.ThreeState = True
    Me.FTIsPremiumRecipe.UseVisualStyleBackColor = True
    Me.FTIsPremiumRecipe.Visible = False
    '
    'Tim
    '
    '
    'FSearch
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.White
    Me.CancelButton = Me.Cancel_Button
    Me.ClientSize = New System.Drawing.Size(751, 695)
    Me.Controls.Add(Me.FTIsPremiumRecipe)
    Me.Controls.Add(Me.FTPack)
    Me.Controls.Add(Me.Label14)
    Me.Controls.Add(Me.FTAdminSending)
    Me.Controls.Add(Me.FTAdminSend)
    Me.Controls.Add(Me.Button_Clear)
    Me.Controls.Add(Me.FTIsOwn)
    Me.Controls.Add(Me.FTIsVideo)
    Me.Controls.Add(Me.FTIsPicture)
    Me.Controls.Add(Me.FTNote)
    Me.Controls.Add(Me.Label13)
    Me.Controls.Add(Me.FTIsErrorRecipe)
    Me.Controls.Add(Me.FTIsBio)
    Me.Controls.Add(Me.FTFavourite)
    Me.Controls.Add(Me.FTVerifing)
    Me.Controls.Add(Me.FTProcedures)
    Me.Controls.Add(Me.FTIngredients)
    Me.Controls.Add(Me.Label10)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.FTDateTo)
    Me.Controls.Add(Me.Label22)
    Me.Controls.Add(Me.Label21)
    Me.Controls.Add(Me.FTTimeTo)
    Me.Controls.Add(Me.Label20)
    Me.Controls.Add(Me.Label12)
    Me.Controls.Add(Me.FTName)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.FTIsOnline)
    Me.Controls.Add(Me.PictureBox1)
    Me.Controls.Add(Me.FTAuthor)
    Me.Controls.Add(Me.Label19)
    Me.Controls.Add(Me.FTLanguage)
    Me.Controls.Add(Me.Label18)
    Me.Controls.Add(Me.FTSubCategory)
    Me.Controls.Add(Me.Label17)
    Me.Controls.Add(Me.FLInfo)
    Me.Controls.Add(Me.FTUserItem3)
    Me.Controls.Add(Me.FTUserItem2)
    Me.Controls.Add(Me.FTUserItem1)
    Me.Controls.Add(Me.FLUserItem3)
    Me.Controls.Add(Me.FLUserItem2)
    Me.Controls.Add(Me.FLUserItem1)
    Me.Controls.Add(Me.FTWWW1)
    Me.Controls.Add(Me.Label11)
    Me.Controls.Add(Me.FTCountry)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.FTDifficulty)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.FTRates)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.FTTimeFrom)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.FTDateFrom)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.FTCategory)
    Me.Controls.Add(Me.Label2)
    Me.Controls.Add(Me.Cancel_Button)
    Me.Controls.Add(Me.OK_Button)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "FSearch"
    Me.ShowIcon = False
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Tag = "SER00001"
    Me.Text = "_Hledani"
    CType(Me.FTTimeFrom, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.FTTimeTo, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
    Friend WithEvents FTAuthor As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents FTLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents FTSubCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents FLInfo As System.Windows.Forms.Label
    Friend WithEvents FTUserItem3 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents FLUserItem3 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem2 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem1 As System.Windows.Forms.Label
    Friend WithEvents FTWWW1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents FTCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents FTDifficulty As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents FTRates As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FTTimeFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FTDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents FTCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents FTIsOnline As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FTName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents FTTimeTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents FTDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents FTIngredients As System.Windows.Forms.TextBox
    Friend WithEvents FTProcedures As System.Windows.Forms.TextBox
    Friend WithEvents FTVerifing As System.Windows.Forms.CheckBox
    Friend WithEvents FTFavourite As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsBio As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsErrorRecipe As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FTNote As System.Windows.Forms.TextBox
    Friend WithEvents FTIsPicture As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsVideo As System.Windows.Forms.CheckBox
    Friend WithEvents FTIsOwn As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Clear As System.Windows.Forms.Button
    Friend WithEvents FTAdminSend As System.Windows.Forms.CheckBox
    Friend WithEvents FTAdminSending As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FTPack As System.Windows.Forms.TextBox
    Friend WithEvents FTIsPremiumRecipe As System.Windows.Forms.CheckBox
    Friend WithEvents Tim As System.Windows.Forms.Timer

End Class

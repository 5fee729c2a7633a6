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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FSettings))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Combo_LanguageTranslate = New System.Windows.Forms.ComboBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.CheckBox_LocalizeRecipes = New System.Windows.Forms.CheckBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Combo_Language = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel3 = New System.Windows.Forms.LinkLabel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Text_Name = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.CheckBox_DefaultClient = New System.Windows.Forms.CheckBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Text_Password = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Text_UserName = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.FCSMTPAutor = New System.Windows.Forms.CheckBox
        Me.Text_SMTPPort = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.Text_SMTPServer = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Text_Email = New System.Windows.Forms.TextBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Text_ConnectionInternet = New System.Windows.Forms.ComboBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.FTLanguage = New System.Windows.Forms.ComboBox
        Me.Check_ValidateDuplicity = New System.Windows.Forms.CheckBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Text_RemindCallendar = New System.Windows.Forms.NumericUpDown
        Me.Label31 = New System.Windows.Forms.Label
        Me.FTCountry = New System.Windows.Forms.ComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Text_Unit = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Text_NewRecipe = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Check_RecPackImportHodnoceni = New System.Windows.Forms.CheckBox
        Me.Check_RecPackImportNaimp = New System.Windows.Forms.CheckBox
        Me.Check_RecPackImportOpravy = New System.Windows.Forms.CheckBox
        Me.Check_RecPackImportMyOpravy = New System.Windows.Forms.CheckBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.Text_JidelnicekDenni = New System.Windows.Forms.ComboBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Text_SablonaJidelnicek = New System.Windows.Forms.ComboBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Text_SablonaNakupListek = New System.Windows.Forms.ComboBox
        Me.Text_SablonaTisk = New System.Windows.Forms.ComboBox
        Me.Text_SablonaDetail = New System.Windows.Forms.ComboBox
        Me.Text_SablonaNahled = New System.Windows.Forms.ComboBox
        Me.Button_Preview = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Button_Down = New System.Windows.Forms.Button
        Me.Button_UP = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Text_NameUserFieldDef = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.TreeView_UserFields = New System.Windows.Forms.TreeView
        Me.ImageList_UserFields = New System.Windows.Forms.ImageList(Me.components)
        Me.CheckBox_UseUserFieldPack = New System.Windows.Forms.CheckBox
        Me.ComboBox_UserFieldPack = New System.Windows.Forms.ComboBox
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.CheckBox9 = New System.Windows.Forms.CheckBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.FGridFavourite = New System.Windows.Forms.DataGridView
        Me.rID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rCaption = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.rWww = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button_DeleteFavourite = New System.Windows.Forms.Button
        Me.Button_EditFavourite = New System.Windows.Forms.Button
        Me.Button_AddFavourite = New System.Windows.Forms.Button
        Me.Label22 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.PictureBox9 = New System.Windows.Forms.PictureBox
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.PictureBox7 = New System.Windows.Forms.PictureBox
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.LinkLabel11 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel10 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel9 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel8 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel7 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel6 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel5 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel4 = New System.Windows.Forms.LinkLabel
        Me.LinkLabel2 = New System.Windows.Forms.LinkLabel
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.OK_Button = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        CType(Me.Text_SMTPPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        CType(Me.Text_RemindCallendar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Text_NewRecipe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage7.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.FGridFavourite, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage9)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(117, 6)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(604, 342)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Combo_LanguageTranslate)
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.TabPage2.Controls.Add(Me.CheckBox_LocalizeRecipes)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Combo_Language)
        Me.TabPage2.Controls.Add(Me.Label26)
        Me.TabPage2.Controls.Add(Me.LinkLabel1)
        Me.TabPage2.Controls.Add(Me.LinkLabel3)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.Text_Name)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(596, 298)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "SET00003"
        Me.TabPage2.Text = "_Základní údaje"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Combo_LanguageTranslate
        '
        Me.Combo_LanguageTranslate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_LanguageTranslate.FormattingEnabled = True
        Me.Combo_LanguageTranslate.Location = New System.Drawing.Point(176, 206)
        Me.Combo_LanguageTranslate.Name = "Combo_LanguageTranslate"
        Me.Combo_LanguageTranslate.Size = New System.Drawing.Size(234, 21)
        Me.Combo_LanguageTranslate.TabIndex = 16
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(18, 206)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(98, 15)
        Me.Label27.TabIndex = 24
        Me.Label27.Tag = "SET00094"
        Me.Label27.Text = "_Jazyk překladu:"
        '
        'CheckBox_LocalizeRecipes
        '
        Me.CheckBox_LocalizeRecipes.AutoSize = True
        Me.CheckBox_LocalizeRecipes.Location = New System.Drawing.Point(21, 184)
        Me.CheckBox_LocalizeRecipes.Name = "CheckBox_LocalizeRecipes"
        Me.CheckBox_LocalizeRecipes.Size = New System.Drawing.Size(202, 19)
        Me.CheckBox_LocalizeRecipes.TabIndex = 15
        Me.CheckBox_LocalizeRecipes.Tag = "SET00093"
        Me.CheckBox_LocalizeRecipes.Text = "_Lokalizovat cizojazyčné recepty"
        Me.CheckBox_LocalizeRecipes.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(418, 131)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(120, 23)
        Me.Button4.TabIndex = 14
        Me.Button4.Tag = "SET00087"
        Me.Button4.Text = "_Lokalizovat..."
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Combo_Language
        '
        Me.Combo_Language.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combo_Language.FormattingEnabled = True
        Me.Combo_Language.Location = New System.Drawing.Point(176, 131)
        Me.Combo_Language.Name = "Combo_Language"
        Me.Combo_Language.Size = New System.Drawing.Size(234, 21)
        Me.Combo_Language.TabIndex = 13
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(17, 134)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(47, 15)
        Me.Label26.TabIndex = 19
        Me.Label26.Tag = "SET00086"
        Me.Label26.Text = "_Jazyk:"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.Location = New System.Drawing.Point(49, 74)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(261, 19)
        Me.LinkLabel1.TabIndex = 11
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "SET00051"
        Me.LinkLabel1.Text = "_Zkopírovat identifikační číslo"
        '
        'LinkLabel3
        '
        Me.LinkLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!)
        Me.LinkLabel3.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel3.Location = New System.Drawing.Point(49, 93)
        Me.LinkLabel3.Name = "LinkLabel3"
        Me.LinkLabel3.Size = New System.Drawing.Size(261, 19)
        Me.LinkLabel3.TabIndex = 12
        Me.LinkLabel3.TabStop = True
        Me.LinkLabel3.Tag = "SET00104"
        Me.LinkLabel3.Text = "_Registrace do diskusního fóra"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.76!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(176, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(344, 20)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Label4"
        '
        'Text_Name
        '
        Me.Text_Name.Location = New System.Drawing.Point(176, 22)
        Me.Text_Name.MaxLength = 255
        Me.Text_Name.Name = "Text_Name"
        Me.Text_Name.Size = New System.Drawing.Size(362, 20)
        Me.Text_Name.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Tag = "SET00006"
        Me.Label3.Text = "_Identifikační číslo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(140, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Tag = "SET00005"
        Me.Label2.Text = "_Vaše jméno a příjmení:"
        '
        'TabPage8
        '
        Me.TabPage8.BackColor = System.Drawing.Color.White
        Me.TabPage8.Controls.Add(Me.CheckBox_DefaultClient)
        Me.TabPage8.Controls.Add(Me.Button9)
        Me.TabPage8.Controls.Add(Me.Text_Password)
        Me.TabPage8.Controls.Add(Me.Label13)
        Me.TabPage8.Controls.Add(Me.Text_UserName)
        Me.TabPage8.Controls.Add(Me.Label12)
        Me.TabPage8.Controls.Add(Me.FCSMTPAutor)
        Me.TabPage8.Controls.Add(Me.Text_SMTPPort)
        Me.TabPage8.Controls.Add(Me.Label11)
        Me.TabPage8.Controls.Add(Me.Text_SMTPServer)
        Me.TabPage8.Controls.Add(Me.Label5)
        Me.TabPage8.Controls.Add(Me.Label10)
        Me.TabPage8.Controls.Add(Me.Text_Email)
        Me.TabPage8.Location = New System.Drawing.Point(4, 40)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(596, 298)
        Me.TabPage8.TabIndex = 8
        Me.TabPage8.Tag = "SET00019"
        Me.TabPage8.Text = "_Email"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'CheckBox_DefaultClient
        '
        Me.CheckBox_DefaultClient.AutoSize = True
        Me.CheckBox_DefaultClient.Location = New System.Drawing.Point(14, 21)
        Me.CheckBox_DefaultClient.Name = "CheckBox_DefaultClient"
        Me.CheckBox_DefaultClient.Size = New System.Drawing.Size(322, 19)
        Me.CheckBox_DefaultClient.TabIndex = 27
        Me.CheckBox_DefaultClient.Tag = "SET00088"
        Me.CheckBox_DefaultClient.Text = "_Emaily odesílat pomocí výchozího emailového klienta"
        Me.CheckBox_DefaultClient.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(335, 223)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(207, 23)
        Me.Button9.TabIndex = 34
        Me.Button9.Tag = "SET00036"
        Me.Button9.Text = "_Odeslat testovací email"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Text_Password
        '
        Me.Text_Password.Enabled = False
        Me.Text_Password.Location = New System.Drawing.Point(209, 181)
        Me.Text_Password.MaxLength = 255
        Me.Text_Password.Name = "Text_Password"
        Me.Text_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.Text_Password.Size = New System.Drawing.Size(333, 20)
        Me.Text_Password.TabIndex = 33
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Enabled = False
        Me.Label13.Location = New System.Drawing.Point(41, 184)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(49, 15)
        Me.Label13.TabIndex = 26
        Me.Label13.Tag = "SET00018"
        Me.Label13.Text = "_Heslo:"
        '
        'Text_UserName
        '
        Me.Text_UserName.Enabled = False
        Me.Text_UserName.Location = New System.Drawing.Point(209, 155)
        Me.Text_UserName.MaxLength = 255
        Me.Text_UserName.Name = "Text_UserName"
        Me.Text_UserName.Size = New System.Drawing.Size(333, 20)
        Me.Text_UserName.TabIndex = 32
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Enabled = False
        Me.Label12.Location = New System.Drawing.Point(41, 158)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(117, 15)
        Me.Label12.TabIndex = 25
        Me.Label12.Tag = "SET00017"
        Me.Label12.Text = "_Uživatelské jméno:"
        '
        'FCSMTPAutor
        '
        Me.FCSMTPAutor.AutoSize = True
        Me.FCSMTPAutor.Location = New System.Drawing.Point(23, 136)
        Me.FCSMTPAutor.Name = "FCSMTPAutor"
        Me.FCSMTPAutor.Size = New System.Drawing.Size(199, 19)
        Me.FCSMTPAutor.TabIndex = 31
        Me.FCSMTPAutor.Tag = "SET00016"
        Me.FCSMTPAutor.Text = "_SMTP server vyžaduje ověření:"
        Me.FCSMTPAutor.UseVisualStyleBackColor = True
        '
        'Text_SMTPPort
        '
        Me.Text_SMTPPort.Location = New System.Drawing.Point(209, 110)
        Me.Text_SMTPPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.Text_SMTPPort.Name = "Text_SMTPPort"
        Me.Text_SMTPPort.Size = New System.Drawing.Size(62, 20)
        Me.Text_SMTPPort.TabIndex = 30
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(20, 112)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(75, 15)
        Me.Label11.TabIndex = 24
        Me.Label11.Tag = "SET00015"
        Me.Label11.Text = "_SMTP port:"
        '
        'Text_SMTPServer
        '
        Me.Text_SMTPServer.Location = New System.Drawing.Point(209, 84)
        Me.Text_SMTPServer.MaxLength = 255
        Me.Text_SMTPServer.Name = "Text_SMTPServer"
        Me.Text_SMTPServer.Size = New System.Drawing.Size(333, 20)
        Me.Text_SMTPServer.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(20, 61)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(138, 15)
        Me.Label5.TabIndex = 22
        Me.Label5.Tag = "SET00007"
        Me.Label5.Text = "_Vaše emailová adresa:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 87)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(174, 15)
        Me.Label10.TabIndex = 23
        Me.Label10.Tag = "SET00014"
        Me.Label10.Text = "_Server odchozí pošty (SMTP):"
        '
        'Text_Email
        '
        Me.Text_Email.Location = New System.Drawing.Point(209, 58)
        Me.Text_Email.MaxLength = 255
        Me.Text_Email.Name = "Text_Email"
        Me.Text_Email.Size = New System.Drawing.Size(333, 20)
        Me.Text_Email.TabIndex = 28
        Me.Text_Email.Text = "@"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Text_ConnectionInternet)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.FTLanguage)
        Me.TabPage1.Controls.Add(Me.Check_ValidateDuplicity)
        Me.TabPage1.Controls.Add(Me.Label32)
        Me.TabPage1.Controls.Add(Me.Text_RemindCallendar)
        Me.TabPage1.Controls.Add(Me.Label31)
        Me.TabPage1.Controls.Add(Me.FTCountry)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Text_Unit)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Text_NewRecipe)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(596, 298)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "SET00002"
        Me.TabPage1.Text = "_Předvolby"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Text_ConnectionInternet
        '
        Me.Text_ConnectionInternet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_ConnectionInternet.FormattingEnabled = True
        Me.Text_ConnectionInternet.Location = New System.Drawing.Point(263, 240)
        Me.Text_ConnectionInternet.Name = "Text_ConnectionInternet"
        Me.Text_ConnectionInternet.Size = New System.Drawing.Size(177, 21)
        Me.Text_ConnectionInternet.TabIndex = 21
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(18, 243)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(189, 15)
        Me.Label20.TabIndex = 21
        Me.Label20.Tag = "SET00082"
        Me.Label20.Text = "_Kontrolovat připojení k internetu:"
        '
        'FTLanguage
        '
        Me.FTLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTLanguage.FormattingEnabled = True
        Me.FTLanguage.Location = New System.Drawing.Point(200, 45)
        Me.FTLanguage.MaxLength = 255
        Me.FTLanguage.Name = "FTLanguage"
        Me.FTLanguage.Size = New System.Drawing.Size(241, 21)
        Me.FTLanguage.TabIndex = 6
        '
        'Check_ValidateDuplicity
        '
        Me.Check_ValidateDuplicity.AutoSize = True
        Me.Check_ValidateDuplicity.Location = New System.Drawing.Point(21, 197)
        Me.Check_ValidateDuplicity.Name = "Check_ValidateDuplicity"
        Me.Check_ValidateDuplicity.Size = New System.Drawing.Size(187, 19)
        Me.Check_ValidateDuplicity.TabIndex = 20
        Me.Check_ValidateDuplicity.Tag = "SET00035"
        Me.Check_ValidateDuplicity.Text = "_Kontrolovat duplicitu receptu"
        Me.Check_ValidateDuplicity.UseVisualStyleBackColor = True
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(409, 154)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(31, 15)
        Me.Label32.TabIndex = 19
        Me.Label32.Tag = "SET00009"
        Me.Label32.Text = "_dní"
        '
        'Text_RemindCallendar
        '
        Me.Text_RemindCallendar.Location = New System.Drawing.Point(358, 152)
        Me.Text_RemindCallendar.Name = "Text_RemindCallendar"
        Me.Text_RemindCallendar.Size = New System.Drawing.Size(45, 20)
        Me.Text_RemindCallendar.TabIndex = 9
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(18, 154)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(248, 15)
        Me.Label31.TabIndex = 17
        Me.Label31.Tag = "SET00052"
        Me.Label31.Text = "_Upozorňovat na recept v kalendáři předem:"
        '
        'FTCountry
        '
        Me.FTCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCountry.FormattingEnabled = True
        Me.FTCountry.Location = New System.Drawing.Point(200, 74)
        Me.FTCountry.MaxLength = 255
        Me.FTCountry.Name = "FTCountry"
        Me.FTCountry.Size = New System.Drawing.Size(240, 21)
        Me.FTCountry.TabIndex = 7
        Me.FTCountry.Tag = "EDR00019"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 77)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(136, 15)
        Me.Label9.TabIndex = 9
        Me.Label9.Tag = "SET00012"
        Me.Label9.Text = "_Výchozí země receptu:"
        '
        'Text_Unit
        '
        Me.Text_Unit.FormattingEnabled = True
        Me.Text_Unit.Location = New System.Drawing.Point(358, 18)
        Me.Text_Unit.MaxLength = 255
        Me.Text_Unit.Name = "Text_Unit"
        Me.Text_Unit.Size = New System.Drawing.Size(82, 21)
        Me.Text_Unit.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 21)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(142, 15)
        Me.Label8.TabIndex = 7
        Me.Label8.Tag = "SET00011"
        Me.Label8.Text = "_Výchozí jednotka porce:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(132, 15)
        Me.Label7.TabIndex = 4
        Me.Label7.Tag = "SET00010"
        Me.Label7.Text = "_Výchozí jazyk receptu:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(410, 130)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 15)
        Me.Label6.TabIndex = 3
        Me.Label6.Tag = "SET00009"
        Me.Label6.Text = "_dní"
        '
        'Text_NewRecipe
        '
        Me.Text_NewRecipe.Location = New System.Drawing.Point(358, 128)
        Me.Text_NewRecipe.Name = "Text_NewRecipe"
        Me.Text_NewRecipe.Size = New System.Drawing.Size(46, 20)
        Me.Text_NewRecipe.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 130)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "SET00008"
        Me.Label1.Text = "_Recept je považován za ""nový"" - maximálně:"
        '
        'TabPage7
        '
        Me.TabPage7.BackColor = System.Drawing.Color.White
        Me.TabPage7.Controls.Add(Me.Check_RecPackImportHodnoceni)
        Me.TabPage7.Controls.Add(Me.Check_RecPackImportNaimp)
        Me.TabPage7.Controls.Add(Me.Check_RecPackImportOpravy)
        Me.TabPage7.Controls.Add(Me.Check_RecPackImportMyOpravy)
        Me.TabPage7.Location = New System.Drawing.Point(4, 40)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(596, 298)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Tag = "SET00031"
        Me.TabPage7.Text = "_Balíčky"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Check_RecPackImportHodnoceni
        '
        Me.Check_RecPackImportHodnoceni.AutoSize = True
        Me.Check_RecPackImportHodnoceni.Location = New System.Drawing.Point(18, 100)
        Me.Check_RecPackImportHodnoceni.Name = "Check_RecPackImportHodnoceni"
        Me.Check_RecPackImportHodnoceni.Size = New System.Drawing.Size(190, 19)
        Me.Check_RecPackImportHodnoceni.TabIndex = 21
        Me.Check_RecPackImportHodnoceni.Tag = "SET00081"
        Me.Check_RecPackImportHodnoceni.Text = "_Povolit importovat hodnocení"
        Me.Check_RecPackImportHodnoceni.UseVisualStyleBackColor = True
        '
        'Check_RecPackImportNaimp
        '
        Me.Check_RecPackImportNaimp.AutoSize = True
        Me.Check_RecPackImportNaimp.Location = New System.Drawing.Point(18, 50)
        Me.Check_RecPackImportNaimp.Name = "Check_RecPackImportNaimp"
        Me.Check_RecPackImportNaimp.Size = New System.Drawing.Size(285, 19)
        Me.Check_RecPackImportNaimp.TabIndex = 19
        Me.Check_RecPackImportNaimp.Tag = "SET00033"
        Me.Check_RecPackImportNaimp.Text = "_Povolit import opravy naimportovaných receptů"
        Me.Check_RecPackImportNaimp.UseVisualStyleBackColor = True
        '
        'Check_RecPackImportOpravy
        '
        Me.Check_RecPackImportOpravy.AutoSize = True
        Me.Check_RecPackImportOpravy.Location = New System.Drawing.Point(18, 75)
        Me.Check_RecPackImportOpravy.Name = "Check_RecPackImportOpravy"
        Me.Check_RecPackImportOpravy.Size = New System.Drawing.Size(304, 19)
        Me.Check_RecPackImportOpravy.TabIndex = 20
        Me.Check_RecPackImportOpravy.Tag = "SET00034"
        Me.Check_RecPackImportOpravy.Text = "_Povolit import opravy již mnou opravených receptů"
        Me.Check_RecPackImportOpravy.UseVisualStyleBackColor = True
        '
        'Check_RecPackImportMyOpravy
        '
        Me.Check_RecPackImportMyOpravy.AutoSize = True
        Me.Check_RecPackImportMyOpravy.Location = New System.Drawing.Point(18, 25)
        Me.Check_RecPackImportMyOpravy.Name = "Check_RecPackImportMyOpravy"
        Me.Check_RecPackImportMyOpravy.Size = New System.Drawing.Size(239, 19)
        Me.Check_RecPackImportMyOpravy.TabIndex = 18
        Me.Check_RecPackImportMyOpravy.Tag = "SET00032"
        Me.Check_RecPackImportMyOpravy.Text = "_Povolit import opravy vlastních receptů"
        Me.Check_RecPackImportMyOpravy.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.White
        Me.TabPage4.Controls.Add(Me.Text_JidelnicekDenni)
        Me.TabPage4.Controls.Add(Me.Label25)
        Me.TabPage4.Controls.Add(Me.Text_SablonaJidelnicek)
        Me.TabPage4.Controls.Add(Me.Label23)
        Me.TabPage4.Controls.Add(Me.PictureBox4)
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.Text_SablonaNakupListek)
        Me.TabPage4.Controls.Add(Me.Text_SablonaTisk)
        Me.TabPage4.Controls.Add(Me.Text_SablonaDetail)
        Me.TabPage4.Controls.Add(Me.Text_SablonaNahled)
        Me.TabPage4.Controls.Add(Me.Label14)
        Me.TabPage4.Controls.Add(Me.Button_Preview)
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(596, 298)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "SET00013"
        Me.TabPage4.Text = "_Šablony"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Text_JidelnicekDenni
        '
        Me.Text_JidelnicekDenni.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_JidelnicekDenni.FormattingEnabled = True
        Me.Text_JidelnicekDenni.Location = New System.Drawing.Point(216, 153)
        Me.Text_JidelnicekDenni.Name = "Text_JidelnicekDenni"
        Me.Text_JidelnicekDenni.Size = New System.Drawing.Size(326, 21)
        Me.Text_JidelnicekDenni.TabIndex = 34
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(26, 156)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(142, 15)
        Me.Label25.TabIndex = 10
        Me.Label25.Tag = "SET00040"
        Me.Label25.Text = "_Tisk denního jídelníčku:"
        '
        'Text_SablonaJidelnicek
        '
        Me.Text_SablonaJidelnicek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_SablonaJidelnicek.FormattingEnabled = True
        Me.Text_SablonaJidelnicek.Location = New System.Drawing.Point(216, 180)
        Me.Text_SablonaJidelnicek.Name = "Text_SablonaJidelnicek"
        Me.Text_SablonaJidelnicek.Size = New System.Drawing.Size(326, 21)
        Me.Text_SablonaJidelnicek.TabIndex = 35
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(26, 183)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(150, 15)
        Me.Label23.TabIndex = 8
        Me.Label23.Tag = "SET00050"
        Me.Label23.Text = "_Tisk týdenního jídelníčku:"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.DarkGray
        Me.PictureBox4.Location = New System.Drawing.Point(25, 40)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(520, 1)
        Me.PictureBox4.TabIndex = 7
        Me.PictureBox4.TabStop = False
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(219, 23)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(60, 15)
        Me.Label19.TabIndex = 6
        Me.Label19.Tag = "SET00022"
        Me.Label19.Text = "_Šablona"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(26, 23)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(86, 15)
        Me.Label18.TabIndex = 6
        Me.Label18.Tag = "SET00020"
        Me.Label18.Text = "_Druh šablony"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(26, 129)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(154, 15)
        Me.Label17.TabIndex = 5
        Me.Label17.Tag = "SET00027"
        Me.Label17.Text = "_Tisk nákupního seznamu:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(26, 102)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(83, 15)
        Me.Label16.TabIndex = 5
        Me.Label16.Tag = "SET00026"
        Me.Label16.Text = "_Tisk receptu:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(26, 75)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(93, 15)
        Me.Label15.TabIndex = 5
        Me.Label15.Tag = "SET00025"
        Me.Label15.Text = "_Detail receptu:"
        '
        'Text_SablonaNakupListek
        '
        Me.Text_SablonaNakupListek.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_SablonaNakupListek.FormattingEnabled = True
        Me.Text_SablonaNakupListek.Location = New System.Drawing.Point(216, 126)
        Me.Text_SablonaNakupListek.Name = "Text_SablonaNakupListek"
        Me.Text_SablonaNakupListek.Size = New System.Drawing.Size(326, 21)
        Me.Text_SablonaNakupListek.TabIndex = 33
        '
        'Text_SablonaTisk
        '
        Me.Text_SablonaTisk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_SablonaTisk.FormattingEnabled = True
        Me.Text_SablonaTisk.Location = New System.Drawing.Point(216, 99)
        Me.Text_SablonaTisk.Name = "Text_SablonaTisk"
        Me.Text_SablonaTisk.Size = New System.Drawing.Size(326, 21)
        Me.Text_SablonaTisk.TabIndex = 32
        '
        'Text_SablonaDetail
        '
        Me.Text_SablonaDetail.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_SablonaDetail.FormattingEnabled = True
        Me.Text_SablonaDetail.Location = New System.Drawing.Point(216, 72)
        Me.Text_SablonaDetail.Name = "Text_SablonaDetail"
        Me.Text_SablonaDetail.Size = New System.Drawing.Size(326, 21)
        Me.Text_SablonaDetail.TabIndex = 31
        '
        'Text_SablonaNahled
        '
        Me.Text_SablonaNahled.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Text_SablonaNahled.FormattingEnabled = True
        Me.Text_SablonaNahled.Location = New System.Drawing.Point(216, 46)
        Me.Text_SablonaNahled.Name = "Text_SablonaNahled"
        Me.Text_SablonaNahled.Size = New System.Drawing.Size(326, 21)
        Me.Text_SablonaNahled.TabIndex = 30
        '
        'Button_Preview
        '
        Me.Button_Preview.Location = New System.Drawing.Point(467, 215)
        Me.Button_Preview.Name = "Button_Preview"
        Me.Button_Preview.Size = New System.Drawing.Size(75, 23)
        Me.Button_Preview.TabIndex = 14
        Me.Button_Preview.Tag = "EDR00067"
        Me.Button_Preview.Text = "_Náhled"
        Me.Button_Preview.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(26, 49)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(101, 15)
        Me.Label14.TabIndex = 1
        Me.Label14.Tag = "SET00024"
        Me.Label14.Text = "_Náhled receptu:"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.White
        Me.TabPage3.Controls.Add(Me.Button_Down)
        Me.TabPage3.Controls.Add(Me.Button_UP)
        Me.TabPage3.Controls.Add(Me.Label24)
        Me.TabPage3.Controls.Add(Me.Text_NameUserFieldDef)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button2)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Controls.Add(Me.TreeView_UserFields)
        Me.TabPage3.Controls.Add(Me.CheckBox_UseUserFieldPack)
        Me.TabPage3.Controls.Add(Me.ComboBox_UserFieldPack)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(596, 298)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "SET00004"
        Me.TabPage3.Text = "_Vlastní položky"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Button_Down
        '
        Me.Button_Down.Image = CType(resources.GetObject("Button_Down.Image"), System.Drawing.Image)
        Me.Button_Down.Location = New System.Drawing.Point(133, 269)
        Me.Button_Down.Name = "Button_Down"
        Me.Button_Down.Size = New System.Drawing.Size(23, 23)
        Me.Button_Down.TabIndex = 48
        Me.Button_Down.UseVisualStyleBackColor = True
        '
        'Button_UP
        '
        Me.Button_UP.Image = CType(resources.GetObject("Button_UP.Image"), System.Drawing.Image)
        Me.Button_UP.Location = New System.Drawing.Point(104, 269)
        Me.Button_UP.Name = "Button_UP"
        Me.Button_UP.Size = New System.Drawing.Size(23, 23)
        Me.Button_UP.TabIndex = 47
        Me.Button_UP.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.76!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Blue
        Me.Label24.Location = New System.Drawing.Point(16, 251)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(270, 12)
        Me.Label24.TabIndex = 10
        Me.Label24.Tag = "EUF00010"
        Me.Label24.Text = "_Provedené změny ve vlastních položkách se okamžitě ukládají."
        '
        'Text_NameUserFieldDef
        '
        Me.Text_NameUserFieldDef.Location = New System.Drawing.Point(118, 15)
        Me.Text_NameUserFieldDef.MaxLength = 255
        Me.Text_NameUserFieldDef.Name = "Text_NameUserFieldDef"
        Me.Text_NameUserFieldDef.Size = New System.Drawing.Size(454, 20)
        Me.Text_NameUserFieldDef.TabIndex = 41
        '
        'Button3
        '
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button3.Location = New System.Drawing.Point(18, 269)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 23)
        Me.Button3.TabIndex = 46
        Me.Button3.Tag = "EUF00006"
        Me.Button3.Text = "_Vymazat"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button2.Location = New System.Drawing.Point(492, 269)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 23)
        Me.Button2.TabIndex = 45
        Me.Button2.Tag = "EUF00008"
        Me.Button2.Text = "_Opravit"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button1.Location = New System.Drawing.Point(405, 269)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 23)
        Me.Button1.TabIndex = 44
        Me.Button1.Tag = "EUF00007"
        Me.Button1.Text = "_Přidat"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TreeView_UserFields
        '
        Me.TreeView_UserFields.ImageIndex = 0
        Me.TreeView_UserFields.ImageList = Me.ImageList_UserFields
        Me.TreeView_UserFields.LabelEdit = True
        Me.TreeView_UserFields.Location = New System.Drawing.Point(17, 66)
        Me.TreeView_UserFields.Name = "TreeView_UserFields"
        Me.TreeView_UserFields.SelectedImageIndex = 0
        Me.TreeView_UserFields.Size = New System.Drawing.Size(556, 182)
        Me.TreeView_UserFields.TabIndex = 43
        '
        'ImageList_UserFields
        '
        Me.ImageList_UserFields.ImageStream = CType(resources.GetObject("ImageList_UserFields.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList_UserFields.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList_UserFields.Images.SetKeyName(0, "DefPolozky1.ico")
        Me.ImageList_UserFields.Images.SetKeyName(1, "DefPolozky3.ico")
        Me.ImageList_UserFields.Images.SetKeyName(2, "DefPolozky2.ico")
        '
        'CheckBox_UseUserFieldPack
        '
        Me.CheckBox_UseUserFieldPack.AutoSize = True
        Me.CheckBox_UseUserFieldPack.Location = New System.Drawing.Point(18, 41)
        Me.CheckBox_UseUserFieldPack.Name = "CheckBox_UseUserFieldPack"
        Me.CheckBox_UseUserFieldPack.Size = New System.Drawing.Size(79, 19)
        Me.CheckBox_UseUserFieldPack.TabIndex = 42
        Me.CheckBox_UseUserFieldPack.Tag = "EUF00009"
        Me.CheckBox_UseUserFieldPack.Text = "_Používat"
        Me.CheckBox_UseUserFieldPack.UseVisualStyleBackColor = True
        '
        'ComboBox_UserFieldPack
        '
        Me.ComboBox_UserFieldPack.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox_UserFieldPack.FormattingEnabled = True
        Me.ComboBox_UserFieldPack.Location = New System.Drawing.Point(18, 14)
        Me.ComboBox_UserFieldPack.Name = "ComboBox_UserFieldPack"
        Me.ComboBox_UserFieldPack.Size = New System.Drawing.Size(94, 21)
        Me.ComboBox_UserFieldPack.TabIndex = 40
        '
        'TabPage9
        '
        Me.TabPage9.BackColor = System.Drawing.Color.White
        Me.TabPage9.Controls.Add(Me.CheckBox9)
        Me.TabPage9.Controls.Add(Me.CheckBox8)
        Me.TabPage9.Controls.Add(Me.CheckBox7)
        Me.TabPage9.Controls.Add(Me.CheckBox6)
        Me.TabPage9.Controls.Add(Me.CheckBox5)
        Me.TabPage9.Controls.Add(Me.CheckBox4)
        Me.TabPage9.Controls.Add(Me.CheckBox3)
        Me.TabPage9.Controls.Add(Me.CheckBox2)
        Me.TabPage9.Controls.Add(Me.CheckBox1)
        Me.TabPage9.Controls.Add(Me.PictureBox2)
        Me.TabPage9.Controls.Add(Me.Label21)
        Me.TabPage9.Location = New System.Drawing.Point(4, 40)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(596, 298)
        Me.TabPage9.TabIndex = 9
        Me.TabPage9.Tag = "SET00090"
        Me.TabPage9.Text = "_Import receptů"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'CheckBox9
        '
        Me.CheckBox9.AutoSize = True
        Me.CheckBox9.Location = New System.Drawing.Point(35, 251)
        Me.CheckBox9.Name = "CheckBox9"
        Me.CheckBox9.Size = New System.Drawing.Size(151, 19)
        Me.CheckBox9.TabIndex = 10
        Me.CheckBox9.Text = "_Uživatelská položka 3"
        Me.CheckBox9.UseVisualStyleBackColor = True
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(35, 226)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(148, 19)
        Me.CheckBox8.TabIndex = 9
        Me.CheckBox8.Text = "_Uživatelská položka2"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'CheckBox7
        '
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(35, 201)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(148, 19)
        Me.CheckBox7.TabIndex = 8
        Me.CheckBox7.Text = "_Uživatelská položka1"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(35, 176)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(63, 19)
        Me.CheckBox6.TabIndex = 7
        Me.CheckBox6.Tag = "EDR00065"
        Me.CheckBox6.Text = "_Jazyk"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(35, 151)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(106, 19)
        Me.CheckBox5.TabIndex = 6
        Me.CheckBox5.Tag = "EDR00064"
        Me.CheckBox5.Text = "_Podkategorie"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(35, 126)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(51, 19)
        Me.CheckBox4.TabIndex = 5
        Me.CheckBox4.Tag = "EDR00020"
        Me.CheckBox4.Text = "_Bio"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(35, 101)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(65, 19)
        Me.CheckBox3.TabIndex = 4
        Me.CheckBox3.Tag = "EDR00019"
        Me.CheckBox3.Text = "_Země"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(35, 76)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(89, 19)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Tag = "EDR00018"
        Me.CheckBox2.Text = "_Náročnost"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(35, 51)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(93, 19)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Tag = "EDR00017"
        Me.CheckBox1.Text = "_Hodnocení"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(468, 51)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(100, 200)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(16, 15)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(323, 15)
        Me.Label21.TabIndex = 0
        Me.Label21.Tag = "SET00092"
        Me.Label21.Text = "_V panelu importu receptů z internetu zobrazovat položky: "
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.White
        Me.TabPage6.Controls.Add(Me.FGridFavourite)
        Me.TabPage6.Controls.Add(Me.Button_DeleteFavourite)
        Me.TabPage6.Controls.Add(Me.Button_EditFavourite)
        Me.TabPage6.Controls.Add(Me.Button_AddFavourite)
        Me.TabPage6.Controls.Add(Me.Label22)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(596, 298)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Tag = "FAP00006"
        Me.TabPage6.Text = "_Oblíbené WWW"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'FGridFavourite
        '
        Me.FGridFavourite.AllowUserToAddRows = False
        Me.FGridFavourite.AllowUserToOrderColumns = True
        Me.FGridFavourite.AllowUserToResizeRows = False
        Me.FGridFavourite.BackgroundColor = System.Drawing.Color.White
        Me.FGridFavourite.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGridFavourite.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.FGridFavourite.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FGridFavourite.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.rID, Me.rCaption, Me.rWww, Me.Column1})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.FGridFavourite.DefaultCellStyle = DataGridViewCellStyle2
        Me.FGridFavourite.GridColor = System.Drawing.Color.DarkSeaGreen
        Me.FGridFavourite.Location = New System.Drawing.Point(8, 12)
        Me.FGridFavourite.MultiSelect = False
        Me.FGridFavourite.Name = "FGridFavourite"
        Me.FGridFavourite.RightToLeft = System.Windows.Forms.RightToLeft.No
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FGridFavourite.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.FGridFavourite.RowHeadersVisible = False
        Me.FGridFavourite.RowHeadersWidth = 20
        Me.FGridFavourite.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FGridFavourite.Size = New System.Drawing.Size(572, 235)
        Me.FGridFavourite.TabIndex = 47
        '
        'rID
        '
        Me.rID.HeaderText = "MAI00113"
        Me.rID.Name = "rID"
        Me.rID.ReadOnly = True
        Me.rID.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.rID.Visible = False
        '
        'rCaption
        '
        Me.rCaption.HeaderText = "FAP00002"
        Me.rCaption.Name = "rCaption"
        Me.rCaption.ReadOnly = True
        Me.rCaption.Width = 240
        '
        'rWww
        '
        Me.rWww.HeaderText = "FAP00005"
        Me.rWww.Name = "rWww"
        Me.rWww.ReadOnly = True
        Me.rWww.Width = 300
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Visible = False
        '
        'Button_DeleteFavourite
        '
        Me.Button_DeleteFavourite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_DeleteFavourite.Location = New System.Drawing.Point(3, 269)
        Me.Button_DeleteFavourite.Name = "Button_DeleteFavourite"
        Me.Button_DeleteFavourite.Size = New System.Drawing.Size(80, 23)
        Me.Button_DeleteFavourite.TabIndex = 50
        Me.Button_DeleteFavourite.Tag = "EUF00006"
        Me.Button_DeleteFavourite.Text = "_Vymazat"
        Me.Button_DeleteFavourite.UseVisualStyleBackColor = True
        '
        'Button_EditFavourite
        '
        Me.Button_EditFavourite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_EditFavourite.Location = New System.Drawing.Point(498, 269)
        Me.Button_EditFavourite.Name = "Button_EditFavourite"
        Me.Button_EditFavourite.Size = New System.Drawing.Size(80, 23)
        Me.Button_EditFavourite.TabIndex = 49
        Me.Button_EditFavourite.Tag = "EUF00008"
        Me.Button_EditFavourite.Text = "_Opravit"
        Me.Button_EditFavourite.UseVisualStyleBackColor = True
        '
        'Button_AddFavourite
        '
        Me.Button_AddFavourite.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_AddFavourite.Location = New System.Drawing.Point(412, 269)
        Me.Button_AddFavourite.Name = "Button_AddFavourite"
        Me.Button_AddFavourite.Size = New System.Drawing.Size(80, 23)
        Me.Button_AddFavourite.TabIndex = 48
        Me.Button_AddFavourite.Tag = "EUF00007"
        Me.Button_AddFavourite.Text = "_Přidat"
        Me.Button_AddFavourite.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 5.76!)
        Me.Label22.ForeColor = System.Drawing.Color.Blue
        Me.Label22.Location = New System.Drawing.Point(8, 250)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(272, 12)
        Me.Label22.TabIndex = 1
        Me.Label22.Tag = "EFW00001"
        Me.Label22.Text = "_Provedené změny v oblíbených stránkách  se okamžitě ukládají."
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.White
        Me.TabPage5.Controls.Add(Me.PictureBox10)
        Me.TabPage5.Controls.Add(Me.PictureBox9)
        Me.TabPage5.Controls.Add(Me.PictureBox8)
        Me.TabPage5.Controls.Add(Me.PictureBox7)
        Me.TabPage5.Controls.Add(Me.PictureBox6)
        Me.TabPage5.Controls.Add(Me.PictureBox3)
        Me.TabPage5.Controls.Add(Me.PictureBox5)
        Me.TabPage5.Controls.Add(Me.LinkLabel11)
        Me.TabPage5.Controls.Add(Me.LinkLabel10)
        Me.TabPage5.Controls.Add(Me.LinkLabel9)
        Me.TabPage5.Controls.Add(Me.LinkLabel8)
        Me.TabPage5.Controls.Add(Me.LinkLabel7)
        Me.TabPage5.Controls.Add(Me.LinkLabel6)
        Me.TabPage5.Controls.Add(Me.LinkLabel5)
        Me.TabPage5.Controls.Add(Me.LinkLabel4)
        Me.TabPage5.Controls.Add(Me.LinkLabel2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 40)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(596, 298)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Tag = "SET00060"
        Me.TabPage5.Text = "_Údržba"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'PictureBox10
        '
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(37, 164)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox10.TabIndex = 75
        Me.PictureBox10.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(37, 76)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox9.TabIndex = 62
        Me.PictureBox9.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = CType(resources.GetObject("PictureBox8.Image"), System.Drawing.Image)
        Me.PictureBox8.Location = New System.Drawing.Point(37, 98)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox8.TabIndex = 74
        Me.PictureBox8.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = CType(resources.GetObject("PictureBox7.Image"), System.Drawing.Image)
        Me.PictureBox7.Location = New System.Drawing.Point(37, 142)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox7.TabIndex = 73
        Me.PictureBox7.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = CType(resources.GetObject("PictureBox6.Image"), System.Drawing.Image)
        Me.PictureBox6.Location = New System.Drawing.Point(37, 120)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox6.TabIndex = 72
        Me.PictureBox6.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(37, 54)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox3.TabIndex = 71
        Me.PictureBox3.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = CType(resources.GetObject("PictureBox5.Image"), System.Drawing.Image)
        Me.PictureBox5.Location = New System.Drawing.Point(37, 32)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox5.TabIndex = 70
        Me.PictureBox5.TabStop = False
        '
        'LinkLabel11
        '
        Me.LinkLabel11.AutoSize = True
        Me.LinkLabel11.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel11.Location = New System.Drawing.Point(59, 204)
        Me.LinkLabel11.Name = "LinkLabel11"
        Me.LinkLabel11.Size = New System.Drawing.Size(107, 15)
        Me.LinkLabel11.TabIndex = 69
        Me.LinkLabel11.TabStop = True
        Me.LinkLabel11.Tag = "SET00065"
        Me.LinkLabel11.Text = "_Oprava databáze"
        Me.LinkLabel11.Visible = False
        '
        'LinkLabel10
        '
        Me.LinkLabel10.AutoSize = True
        Me.LinkLabel10.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel10.Location = New System.Drawing.Point(59, 186)
        Me.LinkLabel10.Name = "LinkLabel10"
        Me.LinkLabel10.Size = New System.Drawing.Size(281, 15)
        Me.LinkLabel10.TabIndex = 68
        Me.LinkLabel10.TabStop = True
        Me.LinkLabel10.Tag = "SET00095"
        Me.LinkLabel10.Text = "_Automatické doplnění informaco o jazyku receptu"
        Me.LinkLabel10.Visible = False
        '
        'LinkLabel9
        '
        Me.LinkLabel9.AutoSize = True
        Me.LinkLabel9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.LinkLabel9.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel9.Location = New System.Drawing.Point(59, 164)
        Me.LinkLabel9.Name = "LinkLabel9"
        Me.LinkLabel9.Size = New System.Drawing.Size(152, 15)
        Me.LinkLabel9.TabIndex = 67
        Me.LinkLabel9.TabStop = True
        Me.LinkLabel9.Tag = "SET00097"
        Me.LinkLabel9.Text = "_Zobrazit duplicitní recepty"
        '
        'LinkLabel8
        '
        Me.LinkLabel8.AutoSize = True
        Me.LinkLabel8.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel8.Location = New System.Drawing.Point(59, 142)
        Me.LinkLabel8.Name = "LinkLabel8"
        Me.LinkLabel8.Size = New System.Drawing.Size(156, 15)
        Me.LinkLabel8.TabIndex = 66
        Me.LinkLabel8.TabStop = True
        Me.LinkLabel8.Tag = "SET00089"
        Me.LinkLabel8.Text = "_Zmenšení větších obrázků"
        '
        'LinkLabel7
        '
        Me.LinkLabel7.AutoSize = True
        Me.LinkLabel7.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel7.Location = New System.Drawing.Point(59, 120)
        Me.LinkLabel7.Name = "LinkLabel7"
        Me.LinkLabel7.Size = New System.Drawing.Size(135, 15)
        Me.LinkLabel7.TabIndex = 65
        Me.LinkLabel7.TabStop = True
        Me.LinkLabel7.Tag = "SET00061"
        Me.LinkLabel7.Text = "_Oprava vazeb obrázků"
        '
        'LinkLabel6
        '
        Me.LinkLabel6.AutoSize = True
        Me.LinkLabel6.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel6.Location = New System.Drawing.Point(59, 98)
        Me.LinkLabel6.Name = "LinkLabel6"
        Me.LinkLabel6.Size = New System.Drawing.Size(248, 15)
        Me.LinkLabel6.TabIndex = 64
        Me.LinkLabel6.TabStop = True
        Me.LinkLabel6.Tag = "SET00064"
        Me.LinkLabel6.Text = "_Smazat informace o importovaných balíčků"
        '
        'LinkLabel5
        '
        Me.LinkLabel5.AutoSize = True
        Me.LinkLabel5.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel5.Location = New System.Drawing.Point(59, 76)
        Me.LinkLabel5.Name = "LinkLabel5"
        Me.LinkLabel5.Size = New System.Drawing.Size(159, 15)
        Me.LinkLabel5.TabIndex = 63
        Me.LinkLabel5.TabStop = True
        Me.LinkLabel5.Tag = "SET00063"
        Me.LinkLabel5.Text = "_Smazání starých jídelníčků"
        '
        'LinkLabel4
        '
        Me.LinkLabel4.AutoSize = True
        Me.LinkLabel4.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel4.Location = New System.Drawing.Point(59, 54)
        Me.LinkLabel4.Name = "LinkLabel4"
        Me.LinkLabel4.Size = New System.Drawing.Size(85, 15)
        Me.LinkLabel4.TabIndex = 62
        Me.LinkLabel4.TabStop = True
        Me.LinkLabel4.Tag = "SET00099"
        Me.LinkLabel4.Text = "_Obnova dat..."
        '
        'LinkLabel2
        '
        Me.LinkLabel2.AutoSize = True
        Me.LinkLabel2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel2.Location = New System.Drawing.Point(59, 32)
        Me.LinkLabel2.Name = "LinkLabel2"
        Me.LinkLabel2.Size = New System.Drawing.Size(103, 15)
        Me.LinkLabel2.TabIndex = 61
        Me.LinkLabel2.TabStop = True
        Me.LinkLabel2.Tag = "SET00062"
        Me.LinkLabel2.Text = "_Zálohování dat..."
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.FileName = "OpenFileDialog1"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(654, 354)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 60
        Me.OK_Button.Tag = "GLO00001"
        Me.OK_Button.Text = "_OK"
        Me.OK_Button.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(-4, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(115, 410)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(581, 354)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 61
        Me.Cancel_Button.Tag = "GLO00002"
        Me.Cancel_Button.Text = "_Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(728, 384)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FSettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Tag = "SET00001"
        Me.Text = "_Nastaveni"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        CType(Me.Text_SMTPPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.Text_RemindCallendar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Text_NewRecipe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.FGridFavourite, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class

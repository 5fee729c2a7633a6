Partial Class FEditRecipe
    Inherits System.Windows.Forms.Form

    'NOTE: Následující procedura je vyžadována Návrhářem počá
    'Může být upravována pomocí Návrháře Windows Form.  
    'Nepoužívejte k úpravě editor kódu.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim ComponentResourceManager As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FEditRecipe))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.FGridIngredients = New System.Windows.Forms.DataGridView()
        Me.SID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.STitle = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me._Mnozstvi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._Jednotka = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._Surovina = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me._Picture = New System.Windows.Forms.DataGridViewImageColumn()
        Me.SPicture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FTIsErrorRecipe = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.FTabs = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.FIChybnyRecept = New System.Windows.Forms.PictureBox()
        Me.FIPrepocitavat = New System.Windows.Forms.PictureBox()
        Me.FIKlicovaSlova = New System.Windows.Forms.PictureBox()
        Me.FIOnline = New System.Windows.Forms.PictureBox()
        Me.FTWWW1 = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.FID = New System.Windows.Forms.TextBox()
        Me.FTIsOnline = New System.Windows.Forms.CheckBox()
        Me.FTFavourite = New System.Windows.Forms.CheckBox()
        Me.FTIsBio = New System.Windows.Forms.CheckBox()
        Me.FTCountry = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FTDifficulty = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FTRates = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FTVerifing = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FTTime = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FTUnit = New System.Windows.Forms.ComboBox()
        Me.FTBodyCount = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FTNotConversion = New System.Windows.Forms.CheckBox()
        Me.FTDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FTCategory = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FTSearchText = New System.Windows.Forms.TextBox()
        Me.FTName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.FPictureBox = New System.Windows.Forms.GroupBox()
        Me.FPicturePreview = New System.Windows.Forms.PictureBox()
        Me.FocusButton = New System.Windows.Forms.Button()
        Me.Text_Unit = New System.Windows.Forms.TextBox()
        Me.Combobox_IngredientUnits = New System.Windows.Forms.ListBox()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolButtonIngredients = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.FTextProcedures = New System.Windows.Forms.TextBox()
        Me.FTabProcedures = New System.Windows.Forms.TabControl()
        Me.FTPPostup = New System.Windows.Forms.TabPage()
        Me.FTPSeznamPostupu = New System.Windows.Forms.TabPage()
        Me.ToolButtonProcedures2 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FGridProcedures = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.PPicture = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FTLanguage = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FTSubCategory = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.FTUserItem3 = New System.Windows.Forms.ComboBox()
        Me.FTUserItem2 = New System.Windows.Forms.ComboBox()
        Me.FTUserItem1 = New System.Windows.Forms.ComboBox()
        Me.FLUserItem3 = New System.Windows.Forms.Label()
        Me.FLUserItem2 = New System.Windows.Forms.Label()
        Me.FLUserItem1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.FTNote = New System.Windows.Forms.TextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.FPicture = New System.Windows.Forms.PictureBox()
        Me.FTPictureInfo = New System.Windows.Forms.TextBox()
        Me.FBPictureDelete = New System.Windows.Forms.Button()
        Me.FBPicture = New System.Windows.Forms.Button()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.FTVideo = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.WebBrowser_Video = New System.Windows.Forms.WebBrowser()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.FPictureAuthor = New System.Windows.Forms.PictureBox()
        Me.FTAuthorPictureInfo = New System.Windows.Forms.TextBox()
        Me.FBAuthorPictureDelete = New System.Windows.Forms.Button()
        Me.FBAuthorPicture = New System.Windows.Forms.Button()
        Me.FTWww = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.FTAuthor = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FTInfoBar = New System.Windows.Forms.Label()
        Me.FBStorno = New System.Windows.Forms.Button()
        Me.FBOK = New System.Windows.Forms.Button()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.FLName = New System.Windows.Forms.Label()
        Me.ErrorProvider = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.ProceduresText = New System.Windows.Forms.DataGridTextBoxColumn()
        Me.FImagesGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTipInfo = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.FGridIngredients, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.FTabs.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.FIChybnyRecept, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FIPrepocitavat, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FIKlicovaSlova, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FIOnline, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FTTime, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FTBodyCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.FPictureBox.SuspendLayout()
        CType(Me.FPicturePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.FTabProcedures.SuspendLayout()
        Me.FTPSeznamPostupu.SuspendLayout()
        Me.ToolButtonProcedures2.SuspendLayout()
        CType(Me.FGridProcedures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        CType(Me.FPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage8.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        CType(Me.FPictureAuthor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FGridIngredients
        '
        Me.FGridIngredients.AllowUserToResizeRows = False
        Me.FGridIngredients.CausesValidation = False
        Me.FGridIngredients.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FGridIngredients.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SID, Me.STitle, Me._Mnozstvi, Me._Jednotka, Me._Surovina, Me._Picture, Me.SPicture})
        Me.FGridIngredients.Cursor = System.Windows.Forms.Cursors.Default
        Me.FGridIngredients.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.FGridIngredients.Location = New System.Drawing.Point(6, 9)
        Me.FGridIngredients.MultiSelect = False
        Me.FGridIngredients.Name = "FGridIngredients"
        Me.FGridIngredients.RowHeadersVisible = False
        Me.FGridIngredients.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FGridIngredients.Size = New System.Drawing.Size(570, 338)
        Me.FGridIngredients.TabIndex = 0
        '
        'SID
        '
        Me.SID.HeaderText = "ID"
        Me.SID.Name = "SID"
        Me.SID.ReadOnly = True
        Me.SID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.SID.Visible = False
        '
        'STitle
        '
        Me.STitle.HeaderText = "IsTitle"
        Me.STitle.Name = "STitle"
        Me.STitle.ReadOnly = True
        Me.STitle.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.STitle.Visible = False
        '
        '_Mnozstvi
        '
        DataGridViewCellStyle1.Format = "N2"
        Me._Mnozstvi.DefaultCellStyle = DataGridViewCellStyle1
        Me._Mnozstvi.HeaderText = "EDR00025"
        Me._Mnozstvi.MaxInputLength = 200
        Me._Mnozstvi.Name = "_Mnozstvi"
        Me._Mnozstvi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me._Mnozstvi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me._Mnozstvi.Width = 60
        '
        '_Jednotka
        '
        Me._Jednotka.HeaderText = "EDR00026"
        Me._Jednotka.MaxInputLength = 50
        Me._Jednotka.Name = "_Jednotka"
        Me._Jednotka.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me._Jednotka.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        '_Surovina
        '
        Me._Surovina.HeaderText = "EDR00027"
        Me._Surovina.MaxInputLength = 255
        Me._Surovina.Name = "_Surovina"
        Me._Surovina.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me._Surovina.Width = 320
        '
        '_Picture
        '
        Me._Picture.HeaderText = ""
        Me._Picture.Image = CType(ComponentResourceManager.GetObject("_Picture.Image"), System.Drawing.Image)
        Me._Picture.Name = "_Picture"
        Me._Picture.Width = 60
        '
        'SPicture
        '
        Me.SPicture.HeaderText = "SPicture"
        Me.SPicture.Name = "SPicture"
        Me.SPicture.ReadOnly = True
        Me.SPicture.Visible = False
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 5000
        Me.ToolTip.InitialDelay = 500
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.ShowAlways = True
        '
        'FTIsErrorRecipe
        '
        Me.FTIsErrorRecipe.AutoSize = True
        Me.FTIsErrorRecipe.Location = New System.Drawing.Point(17, 353)
        Me.FTIsErrorRecipe.Name = "FTIsErrorRecipe"
        Me.FTIsErrorRecipe.Size = New System.Drawing.Size(110, 19)
        Me.FTIsErrorRecipe.TabIndex = 17
        Me.FTIsErrorRecipe.Tag = "EDR00021"
        Me.FTIsErrorRecipe.Text = "_Chybný recept"
        Me.ToolTip.SetToolTip(Me.FTIsErrorRecipe, "EDR00024")
        Me.FTIsErrorRecipe.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 19.33904!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 80.66096!))
        Me.TableLayoutPanel1.Controls.Add(Me.PictureBox1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(-3, -3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(746, 490)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(ComponentResourceManager.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(3, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(138, 484)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 1
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.FTabs, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(147, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 3
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 7.045455!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 92.95454!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(596, 484)
        Me.TableLayoutPanel2.TabIndex = 1
        '
        'FTabs
        '
        Me.FTabs.Controls.Add(Me.TabPage1)
        Me.FTabs.Controls.Add(Me.TabPage2)
        Me.FTabs.Controls.Add(Me.TabPage3)
        Me.FTabs.Controls.Add(Me.TabPage4)
        Me.FTabs.Controls.Add(Me.TabPage5)
        Me.FTabs.Controls.Add(Me.TabPage6)
        Me.FTabs.Controls.Add(Me.TabPage8)
        Me.FTabs.Controls.Add(Me.TabPage7)
        Me.FTabs.Location = New System.Drawing.Point(3, 34)
        Me.FTabs.Name = "FTabs"
        Me.FTabs.SelectedIndex = 0
        Me.FTabs.Size = New System.Drawing.Size(590, 405)
        Me.FTabs.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.FIChybnyRecept)
        Me.TabPage1.Controls.Add(Me.FIPrepocitavat)
        Me.TabPage1.Controls.Add(Me.FIKlicovaSlova)
        Me.TabPage1.Controls.Add(Me.FIOnline)
        Me.TabPage1.Controls.Add(Me.FTWWW1)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.FID)
        Me.TabPage1.Controls.Add(Me.FTIsOnline)
        Me.TabPage1.Controls.Add(Me.FTFavourite)
        Me.TabPage1.Controls.Add(Me.FTIsErrorRecipe)
        Me.TabPage1.Controls.Add(Me.FTIsBio)
        Me.TabPage1.Controls.Add(Me.FTCountry)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.FTDifficulty)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.FTRates)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.FTVerifing)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.FTTime)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.FTUnit)
        Me.TabPage1.Controls.Add(Me.FTBodyCount)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.FTNotConversion)
        Me.TabPage1.Controls.Add(Me.FTDate)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.FTCategory)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.FTSearchText)
        Me.TabPage1.Controls.Add(Me.FTName)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(582, 378)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "EDR00002"
        Me.TabPage1.Text = "_Recept"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(198, 104)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 15)
        Me.Label20.TabIndex = 73
        Me.Label20.Text = "http://"
        '
        'FIChybnyRecept
        '
        Me.FIChybnyRecept.Image = CType(ComponentResourceManager.GetObject("FIChybnyRecept.Image"), System.Drawing.Image)
        Me.FIChybnyRecept.Location = New System.Drawing.Point(0, 355)
        Me.FIChybnyRecept.Name = "FIChybnyRecept"
        Me.FIChybnyRecept.Size = New System.Drawing.Size(12, 12)
        Me.FIChybnyRecept.TabIndex = 29
        Me.FIChybnyRecept.TabStop = False
        Me.FIChybnyRecept.Visible = False
        '
        'FIPrepocitavat
        '
        Me.FIPrepocitavat.Image = CType(ComponentResourceManager.GetObject("FIPrepocitavat.Image"), System.Drawing.Image)
        Me.FIPrepocitavat.Location = New System.Drawing.Point(0, 174)
        Me.FIPrepocitavat.Name = "FIPrepocitavat"
        Me.FIPrepocitavat.Size = New System.Drawing.Size(12, 12)
        Me.FIPrepocitavat.TabIndex = 28
        Me.FIPrepocitavat.TabStop = False
        '
        'FIKlicovaSlova
        '
        Me.FIKlicovaSlova.Image = CType(ComponentResourceManager.GetObject("FIKlicovaSlova.Image"), System.Drawing.Image)
        Me.FIKlicovaSlova.Location = New System.Drawing.Point(0, 130)
        Me.FIKlicovaSlova.Name = "FIKlicovaSlova"
        Me.FIKlicovaSlova.Size = New System.Drawing.Size(12, 12)
        Me.FIKlicovaSlova.TabIndex = 28
        Me.FIKlicovaSlova.TabStop = False
        '
        'FIOnline
        '
        Me.FIOnline.Image = CType(ComponentResourceManager.GetObject("FIOnline.Image"), System.Drawing.Image)
        Me.FIOnline.Location = New System.Drawing.Point(0, 105)
        Me.FIOnline.Name = "FIOnline"
        Me.FIOnline.Size = New System.Drawing.Size(12, 12)
        Me.FIOnline.TabIndex = 28
        Me.FIOnline.TabStop = False
        '
        'FTWWW1
        '
        Me.FTWWW1.Location = New System.Drawing.Point(235, 101)
        Me.FTWWW1.MaxLength = 255
        Me.FTWWW1.Name = "FTWWW1"
        Me.FTWWW1.Size = New System.Drawing.Size(334, 20)
        Me.FTWWW1.TabIndex = 5
        Me.FTWWW1.Tag = "EDR00030"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(149, 103)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 15)
        Me.Label11.TabIndex = 27
        Me.Label11.Tag = "EDR00030"
        Me.Label11.Text = "_Www:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 130)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 15)
        Me.Label10.TabIndex = 26
        Me.Label10.Tag = "EDR00041"
        Me.Label10.Text = "_Klíčová slova:"
        '
        'FID
        '
        Me.FID.Location = New System.Drawing.Point(492, 337)
        Me.FID.Name = "FID"
        Me.FID.Size = New System.Drawing.Size(77, 20)
        Me.FID.TabIndex = 25
        Me.FID.Visible = False
        '
        'FTIsOnline
        '
        Me.FTIsOnline.AutoSize = True
        Me.FTIsOnline.Location = New System.Drawing.Point(17, 102)
        Me.FTIsOnline.Name = "FTIsOnline"
        Me.FTIsOnline.Size = New System.Drawing.Size(106, 19)
        Me.FTIsOnline.TabIndex = 4
        Me.FTIsOnline.Tag = "EDR00023"
        Me.FTIsOnline.Text = "_Online recept"
        Me.FTIsOnline.UseVisualStyleBackColor = True
        '
        'FTFavourite
        '
        Me.FTFavourite.AutoSize = True
        Me.FTFavourite.Location = New System.Drawing.Point(411, 232)
        Me.FTFavourite.Name = "FTFavourite"
        Me.FTFavourite.Size = New System.Drawing.Size(81, 19)
        Me.FTFavourite.TabIndex = 13
        Me.FTFavourite.Tag = "EDR00022"
        Me.FTFavourite.Text = "_Oblíbený"
        Me.FTFavourite.UseVisualStyleBackColor = True
        '
        'FTIsBio
        '
        Me.FTIsBio.AutoSize = True
        Me.FTIsBio.Location = New System.Drawing.Point(17, 319)
        Me.FTIsBio.Name = "FTIsBio"
        Me.FTIsBio.Size = New System.Drawing.Size(51, 19)
        Me.FTIsBio.TabIndex = 16
        Me.FTIsBio.Tag = "EDR00020"
        Me.FTIsBio.Text = "_Bio"
        Me.FTIsBio.UseVisualStyleBackColor = True
        '
        'FTCountry
        '
        Me.FTCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCountry.FormattingEnabled = True
        Me.FTCountry.Location = New System.Drawing.Point(117, 289)
        Me.FTCountry.Name = "FTCountry"
        Me.FTCountry.Size = New System.Drawing.Size(240, 22)
        Me.FTCountry.TabIndex = 15
        Me.FTCountry.Tag = "EDR00019"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(16, 292)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 15)
        Me.Label9.TabIndex = 19
        Me.Label9.Tag = "EDR00019"
        Me.Label9.Text = "_Země:"
        '
        'FTDifficulty
        '
        Me.FTDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTDifficulty.FormattingEnabled = True
        Me.FTDifficulty.Location = New System.Drawing.Point(117, 260)
        Me.FTDifficulty.Name = "FTDifficulty"
        Me.FTDifficulty.Size = New System.Drawing.Size(133, 22)
        Me.FTDifficulty.TabIndex = 14
        Me.FTDifficulty.Tag = "EDR00018"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 263)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(74, 15)
        Me.Label8.TabIndex = 17
        Me.Label8.Tag = "EDR00018"
        Me.Label8.Text = "_Náročnost:"
        '
        'FTRates
        '
        Me.FTRates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTRates.FormattingEnabled = True
        Me.FTRates.Location = New System.Drawing.Point(262, 232)
        Me.FTRates.Name = "FTRates"
        Me.FTRates.Size = New System.Drawing.Size(95, 22)
        Me.FTRates.TabIndex = 12
        Me.FTRates.Tag = "EDR00017"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(173, 236)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 15)
        Me.Label7.TabIndex = 15
        Me.Label7.Tag = "EDR00017"
        Me.Label7.Text = "_Hodnocení:"
        '
        'FTVerifing
        '
        Me.FTVerifing.AutoSize = True
        Me.FTVerifing.Location = New System.Drawing.Point(17, 232)
        Me.FTVerifing.Name = "FTVerifing"
        Me.FTVerifing.Size = New System.Drawing.Size(98, 19)
        Me.FTVerifing.TabIndex = 11
        Me.FTVerifing.Tag = "EDR00016"
        Me.FTVerifing.Text = "_Vyzkoušeno"
        Me.FTVerifing.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(173, 204)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 15)
        Me.Label6.TabIndex = 13
        Me.Label6.Tag = "EDR00015"
        Me.Label6.Text = "_min."
        '
        'FTTime
        '
        Me.FTTime.Location = New System.Drawing.Point(117, 202)
        Me.FTTime.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.FTTime.Name = "FTTime"
        Me.FTTime.Size = New System.Drawing.Size(50, 20)
        Me.FTTime.TabIndex = 10
        Me.FTTime.Tag = "EDR00014"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 202)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 15)
        Me.Label5.TabIndex = 11
        Me.Label5.Tag = "EDR00014"
        Me.Label5.Text = "_Doba přípravy:"
        '
        'FTUnit
        '
        Me.FTUnit.FormattingEnabled = True
        Me.FTUnit.Location = New System.Drawing.Point(318, 170)
        Me.FTUnit.MaxLength = 100
        Me.FTUnit.Name = "FTUnit"
        Me.FTUnit.Size = New System.Drawing.Size(142, 22)
        Me.FTUnit.TabIndex = 9
        Me.FTUnit.Tag = "EDR00013"
        '
        'FTBodyCount
        '
        Me.FTBodyCount.Location = New System.Drawing.Point(262, 171)
        Me.FTBodyCount.Name = "FTBodyCount"
        Me.FTBodyCount.Size = New System.Drawing.Size(50, 20)
        Me.FTBodyCount.TabIndex = 8
        Me.FTBodyCount.Tag = "EDR00013"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(193, 173)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = "EDR00013"
        Me.Label4.Text = "_Množství:"
        '
        'FTNotConversion
        '
        Me.FTNotConversion.AutoSize = True
        Me.FTNotConversion.Location = New System.Drawing.Point(17, 172)
        Me.FTNotConversion.Name = "FTNotConversion"
        Me.FTNotConversion.Size = New System.Drawing.Size(148, 19)
        Me.FTNotConversion.TabIndex = 7
        Me.FTNotConversion.Tag = "EDR00012"
        Me.FTNotConversion.Text = "_Přepočítávat suroviny"
        Me.FTNotConversion.UseVisualStyleBackColor = True
        '
        'FTDate
        '
        Me.FTDate.CustomFormat = ""
        Me.FTDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.FTDate.Location = New System.Drawing.Point(119, 70)
        Me.FTDate.Name = "FTDate"
        Me.FTDate.Size = New System.Drawing.Size(161, 20)
        Me.FTDate.TabIndex = 3
        Me.FTDate.Tag = "EDR00011"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 15)
        Me.Label3.TabIndex = 4
        Me.Label3.Tag = "EDR00011"
        Me.Label3.Text = "_Datum:"
        '
        'FTCategory
        '
        Me.FTCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCategory.FormattingEnabled = True
        Me.FTCategory.Location = New System.Drawing.Point(119, 42)
        Me.FTCategory.Name = "FTCategory"
        Me.FTCategory.Size = New System.Drawing.Size(260, 22)
        Me.FTCategory.TabIndex = 2
        Me.FTCategory.Tag = "EDR00010"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 45)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Tag = "EDR00010"
        Me.Label2.Text = "_Kategorie:"
        '
        'FTSearchText
        '
        Me.FTSearchText.Location = New System.Drawing.Point(119, 127)
        Me.FTSearchText.Name = "FTSearchText"
        Me.FTSearchText.Size = New System.Drawing.Size(450, 20)
        Me.FTSearchText.TabIndex = 6
        Me.FTSearchText.Tag = "EDR00041"
        '
        'FTName
        '
        Me.FTName.Location = New System.Drawing.Point(119, 16)
        Me.FTName.MaxLength = 255
        Me.FTName.Name = "FTName"
        Me.FTName.Size = New System.Drawing.Size(450, 20)
        Me.FTName.TabIndex = 1
        Me.FTName.Tag = "EDR00009"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "EDR00009"
        Me.Label1.Text = "_Název:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.FPictureBox)
        Me.TabPage2.Controls.Add(Me.FocusButton)
        Me.TabPage2.Controls.Add(Me.Text_Unit)
        Me.TabPage2.Controls.Add(Me.Combobox_IngredientUnits)
        Me.TabPage2.Controls.Add(Me.ToolStrip2)
        Me.TabPage2.Controls.Add(Me.FGridIngredients)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(582, 378)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "EDR00003"
        Me.TabPage2.Text = "_Suroviny"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'FPictureBox
        '
        Me.FPictureBox.Controls.Add(Me.FPicturePreview)
        Me.FPictureBox.Location = New System.Drawing.Point(107, 33)
        Me.FPictureBox.Name = "FPictureBox"
        Me.FPictureBox.Size = New System.Drawing.Size(307, 322)
        Me.FPictureBox.TabIndex = 15
        Me.FPictureBox.TabStop = False
        Me.FPictureBox.Tag = "EDR00067"
        Me.FPictureBox.Text = "_Náhled"
        Me.FPictureBox.Visible = False
        '
        'FPicturePreview
        '
        Me.FPicturePreview.BackColor = System.Drawing.Color.Transparent
        Me.FPicturePreview.Location = New System.Drawing.Point(3, 16)
        Me.FPicturePreview.Name = "FPicturePreview"
        Me.FPicturePreview.Size = New System.Drawing.Size(300, 300)
        Me.FPicturePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FPicturePreview.TabIndex = 15
        Me.FPicturePreview.TabStop = False
        '
        'FocusButton
        '
        Me.FocusButton.Location = New System.Drawing.Point(559, 68)
        Me.FocusButton.Name = "FocusButton"
        Me.FocusButton.Size = New System.Drawing.Size(1, 1)
        Me.FocusButton.TabIndex = 13
        Me.FocusButton.Text = "Button2"
        Me.FocusButton.UseVisualStyleBackColor = True
        '
        'Text_Unit
        '
        Me.Text_Unit.Location = New System.Drawing.Point(70, 33)
        Me.Text_Unit.MinimumSize = New System.Drawing.Size(4, 23)
        Me.Text_Unit.Name = "Text_Unit"
        Me.Text_Unit.Size = New System.Drawing.Size(100, 20)
        Me.Text_Unit.TabIndex = 12
        Me.Text_Unit.Visible = False
        '
        'Combobox_IngredientUnits
        '
        Me.Combobox_IngredientUnits.FormattingEnabled = True
        Me.Combobox_IngredientUnits.ItemHeight = 14
        Me.Combobox_IngredientUnits.Location = New System.Drawing.Point(454, 75)
        Me.Combobox_IngredientUnits.Name = "Combobox_IngredientUnits"
        Me.Combobox_IngredientUnits.Size = New System.Drawing.Size(106, 102)
        Me.Combobox_IngredientUnits.TabIndex = 11
        Me.Combobox_IngredientUnits.Visible = False
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolButtonIngredients, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripSeparator1, Me.ToolStripButton6, Me.ToolStripButton7, Me.ToolStripSeparator2, Me.ToolStripButton8, Me.ToolStripSeparator3, Me.ToolStripButton9})
        Me.ToolStrip2.Location = New System.Drawing.Point(3, 350)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(576, 25)
        Me.ToolStrip2.TabIndex = 4
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolButtonIngredients
        '
        Me.ToolButtonIngredients.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolButtonIngredients.Image = CType(ComponentResourceManager.GetObject("ToolButtonIngredients.Image"), System.Drawing.Image)
        Me.ToolButtonIngredients.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolButtonIngredients.Name = "ToolButtonIngredients"
        Me.ToolButtonIngredients.Size = New System.Drawing.Size(49, 22)
        Me.ToolButtonIngredients.Tag = "EDR00032"
        Me.ToolButtonIngredients.Text = "_Přidat"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Image = CType(ComponentResourceManager.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripButton4.Tag = "EDR00033"
        Me.ToolStripButton4.Text = "_&Vložit"
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Image = CType(ComponentResourceManager.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripButton5.Tag = "EDR00034"
        Me.ToolStripButton5.Text = "_Vymazat"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(ComponentResourceManager.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton6.Tag = "EDR00035"
        Me.ToolStripButton6.Text = "_Nahoru"
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(ComponentResourceManager.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton7.Tag = "EDR00036"
        Me.ToolStripButton7.Text = "_Dolů"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.Image = CType(ComponentResourceManager.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(71, 22)
        Me.ToolStripButton8.Tag = "EDR00037"
        Me.ToolStripButton8.Text = "_Titulek"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = CType(ComponentResourceManager.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(90, 22)
        Me.ToolStripButton9.Tag = "EDR00038"
        Me.ToolStripButton9.Text = "_Obrázek..."
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.FTextProcedures)
        Me.TabPage3.Controls.Add(Me.FTabProcedures)
        Me.TabPage3.Location = New System.Drawing.Point(4, 23)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(582, 378)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "EDR00004"
        Me.TabPage3.Text = "_Postup"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'FTextProcedures
        '
        Me.FTextProcedures.Location = New System.Drawing.Point(0, 3)
        Me.FTextProcedures.Multiline = True
        Me.FTextProcedures.Name = "FTextProcedures"
        Me.FTextProcedures.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FTextProcedures.Size = New System.Drawing.Size(583, 375)
        Me.FTextProcedures.TabIndex = 17
        '
        'FTabProcedures
        '
        Me.FTabProcedures.Controls.Add(Me.FTPPostup)
        Me.FTabProcedures.Controls.Add(Me.FTPSeznamPostupu)
        Me.FTabProcedures.Location = New System.Drawing.Point(264, 17)
        Me.FTabProcedures.Name = "FTabProcedures"
        Me.FTabProcedures.SelectedIndex = 0
        Me.FTabProcedures.Size = New System.Drawing.Size(225, 358)
        Me.FTabProcedures.TabIndex = 16
        Me.FTabProcedures.Visible = False
        '
        'FTPPostup
        '
        Me.FTPPostup.Location = New System.Drawing.Point(4, 23)
        Me.FTPPostup.Name = "FTPPostup"
        Me.FTPPostup.Padding = New System.Windows.Forms.Padding(3)
        Me.FTPPostup.Size = New System.Drawing.Size(217, 331)
        Me.FTPPostup.TabIndex = 0
        Me.FTPPostup.Tag = "EDR00028"
        Me.FTPPostup.Text = "_Postup"
        Me.FTPPostup.UseVisualStyleBackColor = True
        '
        'FTPSeznamPostupu
        '
        Me.FTPSeznamPostupu.Controls.Add(Me.ToolButtonProcedures2)
        Me.FTPSeznamPostupu.Controls.Add(Me.FGridProcedures)
        Me.FTPSeznamPostupu.Location = New System.Drawing.Point(4, 23)
        Me.FTPSeznamPostupu.Name = "FTPSeznamPostupu"
        Me.FTPSeznamPostupu.Padding = New System.Windows.Forms.Padding(3)
        Me.FTPSeznamPostupu.Size = New System.Drawing.Size(217, 331)
        Me.FTPSeznamPostupu.TabIndex = 1
        Me.FTPSeznamPostupu.Tag = "EDR00066"
        Me.FTPSeznamPostupu.Text = "_Obrázky"
        Me.FTPSeznamPostupu.UseVisualStyleBackColor = True
        '
        'ToolButtonProcedures2
        '
        Me.ToolButtonProcedures2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ToolButtonProcedures2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton10, Me.ToolStripButton11, Me.ToolStripButton12, Me.ToolStripSeparator4, Me.ToolStripButton13, Me.ToolStripButton14, Me.ToolStripSeparator5})
        Me.ToolButtonProcedures2.Location = New System.Drawing.Point(3, 303)
        Me.ToolButtonProcedures2.Name = "ToolButtonProcedures2"
        Me.ToolButtonProcedures2.Size = New System.Drawing.Size(211, 25)
        Me.ToolButtonProcedures2.TabIndex = 15
        Me.ToolButtonProcedures2.Text = "ToolStrip3"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripButton10.Tag = "EDR00032"
        Me.ToolStripButton10.Text = "_Přidat"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(47, 22)
        Me.ToolStripButton11.Tag = "EDR00033"
        Me.ToolStripButton11.Text = "_&Vložit"
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(64, 22)
        Me.ToolStripButton12.Tag = "EDR00034"
        Me.ToolStripButton12.Text = "_Vymazat"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(ComponentResourceManager.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton13.Tag = "EDR00035"
        Me.ToolStripButton13.Text = "_Nahoru"
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(ComponentResourceManager.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(23, 20)
        Me.ToolStripButton14.Tag = "EDR00036"
        Me.ToolStripButton14.Text = "_Dolů"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'FGridProcedures
        '
        Me.FGridProcedures.AllowUserToResizeRows = False
        Me.FGridProcedures.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FGridProcedures.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.DataGridViewImageColumn1, Me.Column2, Me.PPicture})
        Me.FGridProcedures.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.FGridProcedures.Location = New System.Drawing.Point(6, 6)
        Me.FGridProcedures.MultiSelect = False
        Me.FGridProcedures.Name = "FGridProcedures"
        Me.FGridProcedures.RowHeadersVisible = False
        Me.FGridProcedures.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FGridProcedures.Size = New System.Drawing.Size(559, 311)
        Me.FGridProcedures.TabIndex = 0
        '
        'Column1
        '
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column1.HeaderText = "EDR00009"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.Column1.Width = 400
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.HeaderText = ""
        Me.DataGridViewImageColumn1.Image = CType(ComponentResourceManager.GetObject("DataGridViewImageColumn1.Image"), System.Drawing.Image)
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = ""
        Me.Column2.Name = "Column2"
        Me.Column2.Text = "..."
        Me.Column2.Width = 30
        '
        'PPicture
        '
        Me.PPicture.HeaderText = "PPicture"
        Me.PPicture.Name = "PPicture"
        Me.PPicture.ReadOnly = True
        Me.PPicture.Visible = False
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.FTLanguage)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Controls.Add(Me.FTSubCategory)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.FTUserItem3)
        Me.TabPage4.Controls.Add(Me.FTUserItem2)
        Me.TabPage4.Controls.Add(Me.FTUserItem1)
        Me.TabPage4.Controls.Add(Me.FLUserItem3)
        Me.TabPage4.Controls.Add(Me.FLUserItem2)
        Me.TabPage4.Controls.Add(Me.FLUserItem1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(582, 378)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "EDR00005"
        Me.TabPage4.Text = "_Ostatní"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'FTLanguage
        '
        Me.FTLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTLanguage.FormattingEnabled = True
        Me.FTLanguage.Location = New System.Drawing.Point(146, 64)
        Me.FTLanguage.Name = "FTLanguage"
        Me.FTLanguage.Size = New System.Drawing.Size(250, 22)
        Me.FTLanguage.TabIndex = 4
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(16, 67)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(46, 15)
        Me.Label15.TabIndex = 6
        Me.Label15.Tag = "EDR00065"
        Me.Label15.Text = "_Jazyk:"
        '
        'FTSubCategory
        '
        Me.FTSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTSubCategory.FormattingEnabled = True
        Me.FTSubCategory.Location = New System.Drawing.Point(146, 36)
        Me.FTSubCategory.Name = "FTSubCategory"
        Me.FTSubCategory.Size = New System.Drawing.Size(250, 22)
        Me.FTSubCategory.TabIndex = 3
        Me.FTSubCategory.Tag = "EDR00064"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 39)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 15)
        Me.Label12.TabIndex = 4
        Me.Label12.Tag = "EDR00064"
        Me.Label12.Text = "_Podkategorie:"
        '
        'FTUserItem3
        '
        Me.FTUserItem3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem3.FormattingEnabled = True
        Me.FTUserItem3.Location = New System.Drawing.Point(146, 163)
        Me.FTUserItem3.Name = "FTUserItem3"
        Me.FTUserItem3.Size = New System.Drawing.Size(250, 22)
        Me.FTUserItem3.TabIndex = 7
        '
        'FTUserItem2
        '
        Me.FTUserItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem2.FormattingEnabled = True
        Me.FTUserItem2.Location = New System.Drawing.Point(146, 135)
        Me.FTUserItem2.Name = "FTUserItem2"
        Me.FTUserItem2.Size = New System.Drawing.Size(250, 22)
        Me.FTUserItem2.TabIndex = 6
        '
        'FTUserItem1
        '
        Me.FTUserItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem1.FormattingEnabled = True
        Me.FTUserItem1.Location = New System.Drawing.Point(146, 107)
        Me.FTUserItem1.Name = "FTUserItem1"
        Me.FTUserItem1.Size = New System.Drawing.Size(250, 22)
        Me.FTUserItem1.TabIndex = 5
        '
        'FLUserItem3
        '
        Me.FLUserItem3.AutoSize = True
        Me.FLUserItem3.Location = New System.Drawing.Point(16, 166)
        Me.FLUserItem3.Name = "FLUserItem3"
        Me.FLUserItem3.Size = New System.Drawing.Size(52, 15)
        Me.FLUserItem3.TabIndex = 2
        Me.FLUserItem3.Text = "Label12"
        '
        'FLUserItem2
        '
        Me.FLUserItem2.AutoSize = True
        Me.FLUserItem2.Location = New System.Drawing.Point(16, 138)
        Me.FLUserItem2.Name = "FLUserItem2"
        Me.FLUserItem2.Size = New System.Drawing.Size(55, 15)
        Me.FLUserItem2.TabIndex = 1
        Me.FLUserItem2.Text = "Label11:"
        '
        'FLUserItem1
        '
        Me.FLUserItem1.AutoSize = True
        Me.FLUserItem1.Location = New System.Drawing.Point(16, 110)
        Me.FLUserItem1.Name = "FLUserItem1"
        Me.FLUserItem1.Size = New System.Drawing.Size(55, 15)
        Me.FLUserItem1.TabIndex = 0
        Me.FLUserItem1.Text = "Label10:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.FTNote)
        Me.TabPage5.Location = New System.Drawing.Point(4, 23)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(582, 378)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Tag = "EDR00006"
        Me.TabPage5.Text = "_Poznámka"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'FTNote
        '
        Me.FTNote.Location = New System.Drawing.Point(2, 3)
        Me.FTNote.Multiline = True
        Me.FTNote.Name = "FTNote"
        Me.FTNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FTNote.Size = New System.Drawing.Size(577, 372)
        Me.FTNote.TabIndex = 0
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.FPicture)
        Me.TabPage6.Controls.Add(Me.FTPictureInfo)
        Me.TabPage6.Controls.Add(Me.FBPictureDelete)
        Me.TabPage6.Controls.Add(Me.FBPicture)
        Me.TabPage6.Location = New System.Drawing.Point(4, 23)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(582, 378)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Tag = "EDR00007"
        Me.TabPage6.Text = "_Obrázek"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'FPicture
        '
        Me.FPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FPicture.Location = New System.Drawing.Point(15, 13)
        Me.FPicture.Name = "FPicture"
        Me.FPicture.Size = New System.Drawing.Size(386, 300)
        Me.FPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FPicture.TabIndex = 5
        Me.FPicture.TabStop = False
        '
        'FTPictureInfo
        '
        Me.FTPictureInfo.Enabled = False
        Me.FTPictureInfo.Location = New System.Drawing.Point(120, 342)
        Me.FTPictureInfo.Name = "FTPictureInfo"
        Me.FTPictureInfo.Size = New System.Drawing.Size(422, 20)
        Me.FTPictureInfo.TabIndex = 4
        '
        'FBPictureDelete
        '
        Me.FBPictureDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBPictureDelete.Location = New System.Drawing.Point(84, 339)
        Me.FBPictureDelete.Name = "FBPictureDelete"
        Me.FBPictureDelete.Size = New System.Drawing.Size(23, 23)
        Me.FBPictureDelete.TabIndex = 3
        Me.FBPictureDelete.Text = "X"
        Me.FBPictureDelete.UseVisualStyleBackColor = True
        '
        'FBPicture
        '
        Me.FBPicture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBPicture.Location = New System.Drawing.Point(20, 339)
        Me.FBPicture.Name = "FBPicture"
        Me.FBPicture.Size = New System.Drawing.Size(67, 23)
        Me.FBPicture.TabIndex = 2
        Me.FBPicture.Tag = "EDR00031"
        Me.FBPicture.Text = "_Obrázek..."
        Me.FBPicture.UseVisualStyleBackColor = True
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.LinkLabel1)
        Me.TabPage8.Controls.Add(Me.FTVideo)
        Me.TabPage8.Controls.Add(Me.Label16)
        Me.TabPage8.Controls.Add(Me.WebBrowser_Video)
        Me.TabPage8.Location = New System.Drawing.Point(4, 23)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(582, 378)
        Me.TabPage8.TabIndex = 7
        Me.TabPage8.Tag = "EDR00068"
        Me.TabPage8.Text = "_Video"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Location = New System.Drawing.Point(110, 360)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(87, 15)
        Me.LinkLabel1.TabIndex = 3
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Tag = "EDR00069"
        Me.LinkLabel1.Text = "_zobrazit video"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FTVideo
        '
        Me.FTVideo.Location = New System.Drawing.Point(113, 337)
        Me.FTVideo.Name = "FTVideo"
        Me.FTVideo.Size = New System.Drawing.Size(449, 20)
        Me.FTVideo.TabIndex = 2
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(10, 340)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(78, 15)
        Me.Label16.TabIndex = 1
        Me.Label16.Tag = "EDR00070"
        Me.Label16.Text = "_Html odkaz:"
        '
        'WebBrowser_Video
        '
        Me.WebBrowser_Video.IsWebBrowserContextMenuEnabled = False
        Me.WebBrowser_Video.Location = New System.Drawing.Point(13, 6)
        Me.WebBrowser_Video.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser_Video.Name = "WebBrowser_Video"
        Me.WebBrowser_Video.Size = New System.Drawing.Size(549, 331)
        Me.WebBrowser_Video.TabIndex = 0
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Label17)
        Me.TabPage7.Controls.Add(Me.FPictureAuthor)
        Me.TabPage7.Controls.Add(Me.FTAuthorPictureInfo)
        Me.TabPage7.Controls.Add(Me.FBAuthorPictureDelete)
        Me.TabPage7.Controls.Add(Me.FBAuthorPicture)
        Me.TabPage7.Controls.Add(Me.FTWww)
        Me.TabPage7.Controls.Add(Me.Label14)
        Me.TabPage7.Controls.Add(Me.FTAuthor)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Location = New System.Drawing.Point(4, 23)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(582, 378)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Tag = "EDR00008"
        Me.TabPage7.Text = "_Autor"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(81, 46)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(36, 15)
        Me.Label17.TabIndex = 73
        Me.Label17.Text = "http://"
        '
        'FPictureAuthor
        '
        Me.FPictureAuthor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FPictureAuthor.Location = New System.Drawing.Point(20, 93)
        Me.FPictureAuthor.Name = "FPictureAuthor"
        Me.FPictureAuthor.Size = New System.Drawing.Size(200, 200)
        Me.FPictureAuthor.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.FPictureAuthor.TabIndex = 8
        Me.FPictureAuthor.TabStop = False
        '
        'FTAuthorPictureInfo
        '
        Me.FTAuthorPictureInfo.Enabled = False
        Me.FTAuthorPictureInfo.Location = New System.Drawing.Point(120, 342)
        Me.FTAuthorPictureInfo.Name = "FTAuthorPictureInfo"
        Me.FTAuthorPictureInfo.Size = New System.Drawing.Size(422, 20)
        Me.FTAuthorPictureInfo.TabIndex = 7
        '
        'FBAuthorPictureDelete
        '
        Me.FBAuthorPictureDelete.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBAuthorPictureDelete.Location = New System.Drawing.Point(84, 339)
        Me.FBAuthorPictureDelete.Name = "FBAuthorPictureDelete"
        Me.FBAuthorPictureDelete.Size = New System.Drawing.Size(23, 23)
        Me.FBAuthorPictureDelete.TabIndex = 3
        Me.FBAuthorPictureDelete.Text = "X"
        Me.FBAuthorPictureDelete.UseVisualStyleBackColor = True
        '
        'FBAuthorPicture
        '
        Me.FBAuthorPicture.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBAuthorPicture.Location = New System.Drawing.Point(20, 339)
        Me.FBAuthorPicture.Name = "FBAuthorPicture"
        Me.FBAuthorPicture.Size = New System.Drawing.Size(67, 23)
        Me.FBAuthorPicture.TabIndex = 2
        Me.FBAuthorPicture.Tag = "EDR00031"
        Me.FBAuthorPicture.Text = "_Obrázek..."
        Me.FBAuthorPicture.UseVisualStyleBackColor = True
        '
        'FTWww
        '
        Me.FTWww.Location = New System.Drawing.Point(120, 43)
        Me.FTWww.MaxLength = 255
        Me.FTWww.Name = "FTWww"
        Me.FTWww.Size = New System.Drawing.Size(422, 20)
        Me.FTWww.TabIndex = 1
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(17, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 15)
        Me.Label14.TabIndex = 2
        Me.Label14.Tag = "EDR00030"
        Me.Label14.Text = "_Www:"
        '
        'FTAuthor
        '
        Me.FTAuthor.Location = New System.Drawing.Point(120, 17)
        Me.FTAuthor.MaxLength = 100
        Me.FTAuthor.Name = "FTAuthor"
        Me.FTAuthor.Size = New System.Drawing.Size(422, 20)
        Me.FTAuthor.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(17, 20)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(45, 15)
        Me.Label13.TabIndex = 2
        Me.Label13.Tag = "EDR00029"
        Me.Label13.Text = "_Autor:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.FTInfoBar)
        Me.Panel1.Controls.Add(Me.FBStorno)
        Me.Panel1.Controls.Add(Me.FBOK)
        Me.Panel1.Location = New System.Drawing.Point(3, 445)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(590, 36)
        Me.Panel1.TabIndex = 1
        '
        'FTInfoBar
        '
        Me.FTInfoBar.AutoSize = True
        Me.FTInfoBar.Font = New System.Drawing.Font("Arial", 7.2!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FTInfoBar.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.FTInfoBar.Location = New System.Drawing.Point(7, 11)
        Me.FTInfoBar.Name = "FTInfoBar"
        Me.FTInfoBar.Size = New System.Drawing.Size(0, 13)
        Me.FTInfoBar.TabIndex = 2
        '
        'FBStorno
        '
        Me.FBStorno.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBStorno.Location = New System.Drawing.Point(441, 7)
        Me.FBStorno.Name = "FBStorno"
        Me.FBStorno.Size = New System.Drawing.Size(67, 23)
        Me.FBStorno.TabIndex = 1
        Me.FBStorno.Tag = "GLO00004"
        Me.FBStorno.Text = "_Storno"
        Me.FBStorno.UseVisualStyleBackColor = True
        '
        'FBOK
        '
        Me.FBOK.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.FBOK.Location = New System.Drawing.Point(514, 7)
        Me.FBOK.Name = "FBOK"
        Me.FBOK.Size = New System.Drawing.Size(67, 23)
        Me.FBOK.TabIndex = 0
        Me.FBOK.Tag = "GLO00003"
        Me.FBOK.Text = "_Ok"
        Me.FBOK.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.FLName, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 68.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(590, 25)
        Me.TableLayoutPanel3.TabIndex = 2
        '
        'FLName
        '
        Me.FLName.Font = New System.Drawing.Font("Arial", 13.68!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FLName.Location = New System.Drawing.Point(3, 0)
        Me.FLName.Name = "FLName"
        Me.FLName.Size = New System.Drawing.Size(584, 25)
        Me.FLName.TabIndex = 0
        Me.FLName.Text = "_"
        '
        'ErrorProvider
        '
        Me.ErrorProvider.ContainerControl = Me
        '
        'ProceduresText
        '
        Me.ProceduresText.Format = ""
        Me.ProceduresText.FormatInfo = Nothing
        Me.ProceduresText.HeaderText = "EDR00028"
        Me.ProceduresText.Width = -1
        '
        'FImagesGrid
        '
        Me.FImagesGrid.ImageStream = CType(ComponentResourceManager.GetObject("FImagesGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FImagesGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.FImagesGrid.Images.SetKeyName(0, "Null.ico")
        Me.FImagesGrid.Images.SetKeyName(1, "Picture.ico")
        Me.FImagesGrid.Images.SetKeyName(2, "Title.ico")
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ToolTipInfo
        '
        Me.ToolTipInfo.AutoPopDelay = 10000
        Me.ToolTipInfo.BackColor = System.Drawing.Color.White
        Me.ToolTipInfo.InitialDelay = 50000
        Me.ToolTipInfo.ReshowDelay = 100
        Me.ToolTipInfo.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        '
        'FEditRecipe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(740, 483)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Arial", 7.92!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(ComponentResourceManager.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FEditRecipe"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "EDR00001"
        Me.Text = "_Recept"
        CType(Me.FGridIngredients, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.FTabs.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.FIChybnyRecept, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FIPrepocitavat, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FIKlicovaSlova, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FIOnline, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FTTime, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FTBodyCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.FPictureBox.ResumeLayout(False)
        CType(Me.FPicturePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.FTabProcedures.ResumeLayout(False)
        Me.FTPSeznamPostupu.ResumeLayout(False)
        Me.FTPSeznamPostupu.PerformLayout()
        Me.ToolButtonProcedures2.ResumeLayout(False)
        Me.ToolButtonProcedures2.PerformLayout()
        CType(Me.FGridProcedures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.FPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        CType(Me.FPictureAuthor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.ErrorProvider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class

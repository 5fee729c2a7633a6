Partial Class FMain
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FMain))
        Me.HiddenPanel = New System.Windows.Forms.Panel()
        Me.PanelV = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FTInfo = New System.Windows.Forms.Label()
        Me.FTInfo2 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button_GenerovatBalicek = New System.Windows.Forms.Button()
        Me.Button_NeexistPicture = New System.Windows.Forms.Button()
        Me.FmPicture = New System.Windows.Forms.PictureBox()
        Me.DataGrid1 = New System.Windows.Forms.DataGrid()
        Me.DataGridTableStyle1 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTableStyle2 = New System.Windows.Forms.DataGridTableStyle()
        Me.DataGridTableStyle3 = New System.Windows.Forms.DataGridTableStyle()
        Me.FSplitV = New System.Windows.Forms.SplitContainer()
        Me.FRamStrom = New System.Windows.Forms.GroupBox()
        Me.FStrom = New System.Windows.Forms.TreeView()
        Me.FRamHledani = New System.Windows.Forms.GroupBox()
        Me.FTHledejText = New System.Windows.Forms.TextBox()
        Me.FBHledej = New System.Windows.Forms.Button()
        Me.FBPokrocileHledani = New System.Windows.Forms.LinkLabel()
        Me.FRamZobrazit = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.FTHledejSubCategory = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.FSGridStyle = New System.Windows.Forms.ComboBox()
        Me.FCCheck = New System.Windows.Forms.CheckBox()
        Me.FCIsBio = New System.Windows.Forms.CheckBox()
        Me.FCVerifing = New System.Windows.Forms.CheckBox()
        Me.FCSelf = New System.Windows.Forms.CheckBox()
        Me.FCIsPicture = New System.Windows.Forms.CheckBox()
        Me.FCZakSuroviny = New System.Windows.Forms.CheckBox()
        Me.FBZakSurNastaveni = New System.Windows.Forms.LinkLabel()
        Me.GroupBox_ImportHtml = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PictureBox24 = New System.Windows.Forms.PictureBox()
        Me.PictureBox25 = New System.Windows.Forms.PictureBox()
        Me.PictureBox26 = New System.Windows.Forms.PictureBox()
        Me.PictureBox27 = New System.Windows.Forms.PictureBox()
        Me.PictureBox28 = New System.Windows.Forms.PictureBox()
        Me.PictureBox29 = New System.Windows.Forms.PictureBox()
        Me.PictureBox30 = New System.Windows.Forms.PictureBox()
        Me.PictureBox32 = New System.Windows.Forms.PictureBox()
        Me.PictureBox36 = New System.Windows.Forms.PictureBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.FTCategory = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.FTRates = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.FTDifficulty = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FTLanguage = New System.Windows.Forms.ComboBox()
        Me.FTCountry = New System.Windows.Forms.ComboBox()
        Me.FTSubCategory = New System.Windows.Forms.ComboBox()
        Me.FTIsBio = New System.Windows.Forms.CheckBox()
        Me.FLUserItem1 = New System.Windows.Forms.Label()
        Me.FTUserItem1 = New System.Windows.Forms.ComboBox()
        Me.FLUserItem2 = New System.Windows.Forms.Label()
        Me.FTUserItem2 = New System.Windows.Forms.ComboBox()
        Me.FLUserItem3 = New System.Windows.Forms.Label()
        Me.FTUserItem3 = New System.Windows.Forms.ComboBox()
        Me.FBOK = New System.Windows.Forms.Button()
        Me.Button_save = New System.Windows.Forms.Button()
        Me.FBStorno = New System.Windows.Forms.Button()
        Me.FFTools = New System.Windows.Forms.WebBrowser()
        Me.FTabsMain = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PanelH = New System.Windows.Forms.Panel()
        Me.FSplitH = New System.Windows.Forms.SplitContainer()
        Me.FGrid = New System.Windows.Forms.DataGridView()
        Me.ArID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ArCategory_ID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArTime = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArRating = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ArDifficulty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArAuthor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ArPicture = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ArVerifing = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ToolPanel = New System.Windows.Forms.Panel()
        Me.ButtonTool_New = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Edit = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Edits = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Delete = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_FullView = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Bin = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Print = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Import = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Export = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Discussion = New System.Windows.Forms.PictureBox()
        Me.PictureBox33 = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Minutka = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Convert = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_ConvertBody = New System.Windows.Forms.PictureBox()
        Me.FQuickSearch = New System.Windows.Forms.TextBox()
        Me.ButtonTool_Up = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Center = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Down = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.FHtml = New System.Windows.Forms.WebBrowser()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.FWWWBack = New System.Windows.Forms.ToolStripButton()
        Me.FWWWNext = New System.Windows.Forms.ToolStripButton()
        Me.FWWWRefresh = New System.Windows.Forms.ToolStripButton()
        Me.FWWWEkucharka = New System.Windows.Forms.ToolStripButton()
        Me.FWWWText = New System.Windows.Forms.ToolStripComboBox()
        Me.FWWWRun = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.CutToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.PictureBox19 = New System.Windows.Forms.PictureBox()
        Me.PictureBox38 = New System.Windows.Forms.PictureBox()
        Me.FMWAdres = New System.Windows.Forms.ComboBox()
        Me.PictureBox20 = New System.Windows.Forms.PictureBox()
        Me.PictureBox21 = New System.Windows.Forms.PictureBox()
        Me.PictureBox22 = New System.Windows.Forms.PictureBox()
        Me.PictureBox23 = New System.Windows.Forms.PictureBox()
        Me.RTFBox = New System.Windows.Forms.RichTextBox()
        Me.FHtmW = New System.Windows.Forms.WebBrowser()
        Me.Picture_Loading = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.FHtmlHelp = New System.Windows.Forms.WebBrowser()
        Me.FMenuGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.FMGEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGError = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.FMGFavourite = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGRating5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.FMGOznacVse = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGOdznacVse = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMGInverze = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.PřidatDoNákupníhoLístkuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PřidatDoKalendářeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VytisknoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FMenuFavourite = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.FError = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.FImageTree = New System.Windows.Forms.ImageList(Me.components)
        Me.FImageFavourite = New System.Windows.Forms.ImageList(Me.components)
        Me.FImageGrid = New System.Windows.Forms.ImageList(Me.components)
        Me.FMenuIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.Pict_ToolMain1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Pict_ToolMain2 = New System.Windows.Forms.ImageList(Me.components)
        Me.Pict_MainMenu = New System.Windows.Forms.ImageList(Me.components)
        Me.Pict_Web = New System.Windows.Forms.ImageList(Me.components)
        Me.FTView = New System.Windows.Forms.Timer(Me.components)
        Me.FTUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.FMainWorker = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        '
        'HiddenPanel: covers the window until FMain_Load has finished
        '
        Me.HiddenPanel.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'PanelV
        '
        Me.PanelV.Location = New System.Drawing.Point(309, 87)
        Me.PanelV.Size = New System.Drawing.Size(2, 572)
        '
        'Banner, side and footer strips
        '
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Size = New System.Drawing.Size(200, 80)
        Me.PictureBox2.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox2.Size = New System.Drawing.Size(1016, 80)
        Me.PictureBox3.Location = New System.Drawing.Point(682, 0)
        Me.PictureBox3.Size = New System.Drawing.Size(334, 80)
        Me.PictureBox4.Location = New System.Drawing.Point(0, 80)
        Me.PictureBox4.Size = New System.Drawing.Size(20, 738)
        Me.PictureBox5.Location = New System.Drawing.Point(0, 676)
        Me.PictureBox5.Size = New System.Drawing.Size(334, 24)
        Me.PictureBox6.Location = New System.Drawing.Point(0, 681)
        Me.PictureBox6.Size = New System.Drawing.Size(1016, 19)
        Me.PictureBox7.Location = New System.Drawing.Point(682, 681)
        Me.PictureBox7.Size = New System.Drawing.Size(334, 19)
        '
        'Main menu: recipes (PictureBox8, Label1), tools (PictureBox11, Label3), calendar (PictureBox12, Label4)
        '
        Me.PictureBox8.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox8.Location = New System.Drawing.Point(215, 6)
        Me.PictureBox8.Size = New System.Drawing.Size(40, 40)
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(200, 50)
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.Tag = "MAI00145"
        Me.Label1.Text = "Recepty"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PictureBox11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox11.Location = New System.Drawing.Point(285, 6)
        Me.PictureBox11.Size = New System.Drawing.Size(40, 40)
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label3.ForeColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(270, 50)
        Me.Label3.Size = New System.Drawing.Size(70, 16)
        Me.Label3.Text = "Nástroje"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.PictureBox12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox12.Location = New System.Drawing.Point(355, 6)
        Me.PictureBox12.Size = New System.Drawing.Size(40, 40)
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(340, 50)
        Me.Label4.Size = New System.Drawing.Size(70, 16)
        Me.Label4.Tag = "CAL00018"
        Me.Label4.Text = "Kalendář"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Update and new-recipes banner (PictureBox9, PictureBox10, FTInfo), reminder (PictureBox13, PictureBox14, Label5)
        '
        Me.PictureBox9.Image = CType(resources.GetObject("PictureBox9.Image"), System.Drawing.Image)
        Me.PictureBox9.Location = New System.Drawing.Point(682, 0)
        Me.PictureBox9.Size = New System.Drawing.Size(290, 80)
        Me.PictureBox10.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox10.Image = CType(resources.GetObject("PictureBox10.Image"), System.Drawing.Image)
        Me.PictureBox10.Location = New System.Drawing.Point(430, 10)
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.FTInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FTInfo.ForeColor = System.Drawing.Color.White
        Me.FTInfo.Location = New System.Drawing.Point(450, 11)
        Me.FTInfo.Size = New System.Drawing.Size(520, 16)
        Me.PictureBox13.Location = New System.Drawing.Point(430, 32)
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.Location = New System.Drawing.Point(450, 32)
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(470, 33)
        Me.Label5.Size = New System.Drawing.Size(200, 16)
        '
        'About (Button8) and help (Button9)
        '
        Me.Button8.Location = New System.Drawing.Point(981, 5)
        Me.Button8.Size = New System.Drawing.Size(20, 20)
        Me.Button8.Text = "i"
        Me.Button8.UseVisualStyleBackColor = True
        Me.Button9.Location = New System.Drawing.Point(981, 30)
        Me.Button9.Size = New System.Drawing.Size(20, 20)
        Me.Button9.Text = "?"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Admin tools, shown only with ekadmin=1
        '
        Me.TextBox1.Location = New System.Drawing.Point(450, 56)
        Me.TextBox1.Size = New System.Drawing.Size(60, 20)
        Me.TextBox1.Visible = False
        Me.Button6.Location = New System.Drawing.Point(512, 55)
        Me.Button6.Size = New System.Drawing.Size(50, 22)
        Me.Button6.Text = "Button6"
        Me.Button6.Visible = False
        Me.TextBox2.Location = New System.Drawing.Point(565, 56)
        Me.TextBox2.Size = New System.Drawing.Size(60, 20)
        Me.TextBox2.Visible = False
        Me.Button2.Location = New System.Drawing.Point(627, 55)
        Me.Button2.Size = New System.Drawing.Size(50, 22)
        Me.Button2.Text = "Button2"
        Me.Button2.Visible = False
        Me.Button1.Location = New System.Drawing.Point(680, 55)
        Me.Button1.Size = New System.Drawing.Size(50, 22)
        Me.Button1.Text = "Button1"
        Me.Button1.Visible = False
        Me.Button7.Location = New System.Drawing.Point(733, 55)
        Me.Button7.Size = New System.Drawing.Size(50, 22)
        Me.Button7.Text = "Button7"
        Me.Button7.Visible = False
        Me.Button_GenerovatBalicek.Location = New System.Drawing.Point(786, 55)
        Me.Button_GenerovatBalicek.Size = New System.Drawing.Size(80, 22)
        Me.Button_GenerovatBalicek.Text = "Balíček"
        Me.Button_GenerovatBalicek.Visible = False
        Me.Button_NeexistPicture.Location = New System.Drawing.Point(869, 55)
        Me.Button_NeexistPicture.Size = New System.Drawing.Size(80, 22)
        Me.Button_NeexistPicture.Text = "Obrázky"
        Me.Button_NeexistPicture.Visible = False
        '
        'FmPicture: scratch picture for resizing photos; DataGrid1: old grid, unused
        '
        Me.FmPicture.Location = New System.Drawing.Point(0, 0)
        Me.FmPicture.Size = New System.Drawing.Size(16, 16)
        Me.FmPicture.Visible = False
        Me.DataGrid1.Visible = False
        '
        'FTInfo2: status line
        '
        Me.FTInfo2.ForeColor = System.Drawing.Color.White
        Me.FTInfo2.Location = New System.Drawing.Point(30, 688)
        Me.FTInfo2.Size = New System.Drawing.Size(600, 13)
        '
        'FSplitV: left pane (tree, search, filters, import panel) | right pane (tabs, tools page)
        '
        Me.FSplitV.BackColor = System.Drawing.SystemColors.Control
        Me.FSplitV.Location = New System.Drawing.Point(25, 80)
        Me.FSplitV.Panel1.Controls.Add(Me.GroupBox_ImportHtml)
        Me.FSplitV.Panel1.Controls.Add(Me.FRamStrom)
        Me.FSplitV.Panel1.Controls.Add(Me.FRamHledani)
        Me.FSplitV.Panel1.Controls.Add(Me.FRamZobrazit)
        Me.FSplitV.Panel2.Controls.Add(Me.FFTools)
        Me.FSplitV.Panel2.Controls.Add(Me.FTabsMain)
        Me.FSplitV.Size = New System.Drawing.Size(974, 586)
        Me.FSplitV.SplitterDistance = 280
        '
        'FRamStrom
        '
        Me.FRamStrom.Controls.Add(Me.FStrom)
        Me.FRamStrom.Location = New System.Drawing.Point(3, 0)
        Me.FRamStrom.Size = New System.Drawing.Size(273, 338)
        Me.FRamStrom.Tag = "MAI00103"
        Me.FRamStrom.Text = "Kategorie"
        Me.FStrom.HideSelection = False
        Me.FStrom.ImageList = Me.FImageTree
        Me.FStrom.Location = New System.Drawing.Point(5, 14)
        Me.FStrom.Size = New System.Drawing.Size(263, 319)
        '
        'FRamHledani
        '
        Me.FRamHledani.Controls.Add(Me.FTHledejText)
        Me.FRamHledani.Controls.Add(Me.FBHledej)
        Me.FRamHledani.Controls.Add(Me.FBPokrocileHledani)
        Me.FRamHledani.Location = New System.Drawing.Point(3, 341)
        Me.FRamHledani.Size = New System.Drawing.Size(273, 66)
        Me.FRamHledani.Tag = "SER00001"
        Me.FRamHledani.Text = "Hledání"
        Me.FTHledejText.Location = New System.Drawing.Point(8, 16)
        Me.FTHledejText.Size = New System.Drawing.Size(200, 20)
        Me.FBHledej.Location = New System.Drawing.Point(212, 15)
        Me.FBHledej.Size = New System.Drawing.Size(53, 22)
        Me.FBHledej.Text = "Hledat"
        Me.FBHledej.UseVisualStyleBackColor = True
        Me.FBPokrocileHledani.AutoSize = True
        Me.FBPokrocileHledani.Location = New System.Drawing.Point(8, 42)
        Me.FBPokrocileHledani.Text = "Pokročilé hledání..."
        '
        'FRamZobrazit
        '
        Me.FRamZobrazit.Controls.Add(Me.Label2)
        Me.FRamZobrazit.Controls.Add(Me.FTHledejSubCategory)
        Me.FRamZobrazit.Controls.Add(Me.Label6)
        Me.FRamZobrazit.Controls.Add(Me.FSGridStyle)
        Me.FRamZobrazit.Controls.Add(Me.FCCheck)
        Me.FRamZobrazit.Controls.Add(Me.FCIsBio)
        Me.FRamZobrazit.Controls.Add(Me.FCVerifing)
        Me.FRamZobrazit.Controls.Add(Me.FCSelf)
        Me.FRamZobrazit.Controls.Add(Me.FCIsPicture)
        Me.FRamZobrazit.Controls.Add(Me.FCZakSuroviny)
        Me.FRamZobrazit.Controls.Add(Me.FBZakSurNastaveni)
        Me.FRamZobrazit.Location = New System.Drawing.Point(3, 410)
        Me.FRamZobrazit.Size = New System.Drawing.Size(273, 170)
        Me.FRamZobrazit.Text = "Zobrazit"
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 20)
        Me.Label2.Tag = "EDR00064"
        Me.Label2.Text = "Podkategorie:"
        Me.FTHledejSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTHledejSubCategory.Location = New System.Drawing.Point(115, 16)
        Me.FTHledejSubCategory.Size = New System.Drawing.Size(150, 21)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 47)
        Me.Label6.Text = "Zobrazení:"
        Me.FSGridStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FSGridStyle.Location = New System.Drawing.Point(115, 43)
        Me.FSGridStyle.Size = New System.Drawing.Size(150, 21)
        Me.FCCheck.AutoSize = True
        Me.FCCheck.Location = New System.Drawing.Point(8, 72)
        Me.FCCheck.Text = "Označené"
        Me.FCIsBio.AutoSize = True
        Me.FCIsBio.Location = New System.Drawing.Point(140, 72)
        Me.FCIsBio.Tag = "EDR00020"
        Me.FCIsBio.Text = "Bio"
        Me.FCVerifing.AutoSize = True
        Me.FCVerifing.Location = New System.Drawing.Point(8, 94)
        Me.FCVerifing.Tag = "EDR00016"
        Me.FCVerifing.Text = "Vyzkoušeno"
        Me.FCSelf.AutoSize = True
        Me.FCSelf.Location = New System.Drawing.Point(140, 94)
        Me.FCSelf.Tag = "SER00008"
        Me.FCSelf.Text = "Vlastní recept"
        Me.FCIsPicture.AutoSize = True
        Me.FCIsPicture.Location = New System.Drawing.Point(8, 116)
        Me.FCIsPicture.Tag = "SER00005"
        Me.FCIsPicture.Text = "S obrázkem"
        Me.FCZakSuroviny.AutoSize = True
        Me.FCZakSuroviny.Location = New System.Drawing.Point(8, 140)
        Me.FCZakSuroviny.Text = "Bez zakázaných surovin"
        Me.FBZakSurNastaveni.AutoSize = True
        Me.FBZakSurNastaveni.Location = New System.Drawing.Point(190, 142)
        Me.FBZakSurNastaveni.Text = "nastavení"
        '
        'GroupBox_ImportHtml: import of a recipe from the web page in TabPage2, over the left pane
        'Buttons and their markers: Button11/PictureBox24 name, Button12/PictureBox25 ingredients,
        'Button13/PictureBox26 procedure, Button14/PictureBox27 author, Button15/PictureBox28 picture,
        'Button16/PictureBox29 note, Button17/PictureBox30 time, Button18/PictureBox32 portions,
        'Button5/PictureBox36 video
        '
        Me.GroupBox_ImportHtml.Controls.Add(Me.Label7)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox24)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox25)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox26)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox27)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox28)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox29)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox30)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox32)
        Me.GroupBox_ImportHtml.Controls.Add(Me.PictureBox36)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button11)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button12)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button13)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button14)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button15)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button16)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button17)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button18)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button5)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTCategory)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Label12)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTRates)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Label13)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTDifficulty)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Label15)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTLanguage)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTCountry)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTSubCategory)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTIsBio)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FLUserItem1)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTUserItem1)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FLUserItem2)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTUserItem2)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FLUserItem3)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FTUserItem3)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FBOK)
        Me.GroupBox_ImportHtml.Controls.Add(Me.Button_save)
        Me.GroupBox_ImportHtml.Controls.Add(Me.FBStorno)
        Me.GroupBox_ImportHtml.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox_ImportHtml.Size = New System.Drawing.Size(273, 583)
        Me.GroupBox_ImportHtml.Tag = "SET00090"
        Me.GroupBox_ImportHtml.Text = "Import receptů"
        Me.GroupBox_ImportHtml.Visible = False
        Me.Label7.Location = New System.Drawing.Point(10, 16)
        Me.Label7.Size = New System.Drawing.Size(253, 28)
        Me.Label7.Text = "Označte text na stránce a klikněte na tlačítko položky."
        Me.PictureBox24.Image = CType(resources.GetObject("PictureBox24.Image"), System.Drawing.Image)
        Me.PictureBox24.Location = New System.Drawing.Point(240, 49)
        Me.PictureBox24.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox24.Visible = False
        Me.PictureBox25.Image = CType(resources.GetObject("PictureBox25.Image"), System.Drawing.Image)
        Me.PictureBox25.Location = New System.Drawing.Point(240, 73)
        Me.PictureBox25.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox25.Visible = False
        Me.PictureBox26.Image = CType(resources.GetObject("PictureBox26.Image"), System.Drawing.Image)
        Me.PictureBox26.Location = New System.Drawing.Point(240, 97)
        Me.PictureBox26.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox26.Visible = False
        Me.PictureBox27.Image = CType(resources.GetObject("PictureBox27.Image"), System.Drawing.Image)
        Me.PictureBox27.Location = New System.Drawing.Point(240, 121)
        Me.PictureBox27.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox27.Visible = False
        Me.PictureBox28.Image = CType(resources.GetObject("PictureBox28.Image"), System.Drawing.Image)
        Me.PictureBox28.Location = New System.Drawing.Point(240, 145)
        Me.PictureBox28.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox28.Visible = False
        Me.PictureBox29.Image = CType(resources.GetObject("PictureBox29.Image"), System.Drawing.Image)
        Me.PictureBox29.Location = New System.Drawing.Point(240, 169)
        Me.PictureBox29.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox29.Visible = False
        Me.PictureBox30.Image = CType(resources.GetObject("PictureBox30.Image"), System.Drawing.Image)
        Me.PictureBox30.Location = New System.Drawing.Point(240, 193)
        Me.PictureBox30.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox30.Visible = False
        Me.PictureBox32.Image = CType(resources.GetObject("PictureBox32.Image"), System.Drawing.Image)
        Me.PictureBox32.Location = New System.Drawing.Point(240, 217)
        Me.PictureBox32.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox32.Visible = False
        Me.PictureBox36.Image = CType(resources.GetObject("PictureBox36.Image"), System.Drawing.Image)
        Me.PictureBox36.Location = New System.Drawing.Point(240, 241)
        Me.PictureBox36.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox36.Visible = False
        Me.Button11.Location = New System.Drawing.Point(8, 46)
        Me.Button11.Size = New System.Drawing.Size(248, 22)
        Me.Button11.Tag = "EDR00009"
        Me.Button11.Text = "Název"
        Me.Button11.UseVisualStyleBackColor = True
        Me.Button12.Location = New System.Drawing.Point(8, 70)
        Me.Button12.Size = New System.Drawing.Size(248, 22)
        Me.Button12.Tag = "EDR00003"
        Me.Button12.Text = "Suroviny"
        Me.Button12.UseVisualStyleBackColor = True
        Me.Button13.Location = New System.Drawing.Point(8, 94)
        Me.Button13.Size = New System.Drawing.Size(248, 22)
        Me.Button13.Tag = "EDR00004"
        Me.Button13.Text = "Postup"
        Me.Button13.UseVisualStyleBackColor = True
        Me.Button14.Location = New System.Drawing.Point(8, 118)
        Me.Button14.Size = New System.Drawing.Size(248, 22)
        Me.Button14.Tag = "EDR00008"
        Me.Button14.Text = "Autor"
        Me.Button14.UseVisualStyleBackColor = True
        Me.Button15.Location = New System.Drawing.Point(8, 142)
        Me.Button15.Size = New System.Drawing.Size(248, 22)
        Me.Button15.Tag = "EDR00007"
        Me.Button15.Text = "Obrázek"
        Me.Button15.UseVisualStyleBackColor = True
        Me.Button16.Location = New System.Drawing.Point(8, 166)
        Me.Button16.Size = New System.Drawing.Size(248, 22)
        Me.Button16.Tag = "EDR00006"
        Me.Button16.Text = "Poznámka"
        Me.Button16.UseVisualStyleBackColor = True
        Me.Button17.Location = New System.Drawing.Point(8, 190)
        Me.Button17.Size = New System.Drawing.Size(248, 22)
        Me.Button17.Tag = "EDR00014"
        Me.Button17.Text = "Doba přípravy"
        Me.Button17.UseVisualStyleBackColor = True
        Me.Button18.Location = New System.Drawing.Point(8, 214)
        Me.Button18.Size = New System.Drawing.Size(248, 22)
        Me.Button18.Tag = "EDR00013"
        Me.Button18.Text = "Množství"
        Me.Button18.UseVisualStyleBackColor = True
        Me.Button5.Location = New System.Drawing.Point(8, 238)
        Me.Button5.Size = New System.Drawing.Size(248, 22)
        Me.Button5.Tag = "EDR00068"
        Me.Button5.Text = "Video"
        Me.Button5.UseVisualStyleBackColor = True
        Me.FTCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCategory.Location = New System.Drawing.Point(8, 264)
        Me.FTCategory.Size = New System.Drawing.Size(248, 21)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(8, 291)
        Me.Label12.Tag = "EDR00017"
        Me.Label12.Text = "Hodnocení:"
        Me.FTRates.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTRates.Location = New System.Drawing.Point(107, 288)
        Me.FTRates.Size = New System.Drawing.Size(149, 21)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 315)
        Me.Label13.Tag = "EDR00018"
        Me.Label13.Text = "Náročnost:"
        Me.FTDifficulty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTDifficulty.Location = New System.Drawing.Point(107, 312)
        Me.FTDifficulty.Size = New System.Drawing.Size(149, 21)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 339)
        Me.Label15.Tag = "EDR00065"
        Me.Label15.Text = "Jazyk:"
        Me.FTLanguage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTLanguage.Location = New System.Drawing.Point(107, 336)
        Me.FTLanguage.Size = New System.Drawing.Size(149, 21)
        Me.FTCountry.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTCountry.Location = New System.Drawing.Point(8, 360)
        Me.FTCountry.Size = New System.Drawing.Size(248, 21)
        Me.FTSubCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTSubCategory.Location = New System.Drawing.Point(8, 384)
        Me.FTSubCategory.Size = New System.Drawing.Size(248, 21)
        Me.FTIsBio.AutoSize = True
        Me.FTIsBio.Location = New System.Drawing.Point(8, 409)
        Me.FTIsBio.Tag = "EDR00020"
        Me.FTIsBio.Text = "Bio"
        Me.FLUserItem1.Location = New System.Drawing.Point(8, 430)
        Me.FLUserItem1.Size = New System.Drawing.Size(248, 13)
        Me.FTUserItem1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem1.Location = New System.Drawing.Point(8, 444)
        Me.FTUserItem1.Size = New System.Drawing.Size(248, 21)
        Me.FLUserItem2.Location = New System.Drawing.Point(8, 468)
        Me.FLUserItem2.Size = New System.Drawing.Size(248, 13)
        Me.FTUserItem2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem2.Location = New System.Drawing.Point(8, 482)
        Me.FTUserItem2.Size = New System.Drawing.Size(248, 21)
        Me.FLUserItem3.Location = New System.Drawing.Point(8, 506)
        Me.FLUserItem3.Size = New System.Drawing.Size(248, 13)
        Me.FTUserItem3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FTUserItem3.Location = New System.Drawing.Point(8, 520)
        Me.FTUserItem3.Size = New System.Drawing.Size(248, 21)
        Me.FBOK.Location = New System.Drawing.Point(8, 546)
        Me.FBOK.Size = New System.Drawing.Size(75, 23)
        Me.FBOK.Tag = "GLO00003"
        Me.FBOK.Text = "Ok"
        Me.FBOK.UseVisualStyleBackColor = True
        Me.Button_save.Location = New System.Drawing.Point(89, 546)
        Me.Button_save.Size = New System.Drawing.Size(75, 23)
        Me.Button_save.Text = "Uložit"
        Me.Button_save.UseVisualStyleBackColor = True
        Me.FBStorno.Location = New System.Drawing.Point(181, 546)
        Me.FBStorno.Size = New System.Drawing.Size(75, 23)
        Me.FBStorno.Tag = "GLO00004"
        Me.FBStorno.Text = "Storno"
        Me.FBStorno.UseVisualStyleBackColor = True
        '
        'FFTools: tools page, shown over the tabs
        '
        Me.FFTools.Location = New System.Drawing.Point(2, 0)
        Me.FFTools.MinimumSize = New System.Drawing.Size(20, 20)
        Me.FFTools.Size = New System.Drawing.Size(685, 578)
        Me.FFTools.Visible = False
        '
        'FTabsMain: 0 recipes, 1 web, 2 help
        '
        Me.FTabsMain.Controls.Add(Me.TabPage1)
        Me.FTabsMain.Controls.Add(Me.TabPage2)
        Me.FTabsMain.Controls.Add(Me.TabPage4)
        Me.FTabsMain.Location = New System.Drawing.Point(2, 0)
        Me.FTabsMain.Size = New System.Drawing.Size(685, 575)
        Me.TabPage1.Controls.Add(Me.PanelH)
        Me.TabPage1.Controls.Add(Me.FSplitH)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Size = New System.Drawing.Size(677, 549)
        Me.TabPage1.Tag = "MAI00145"
        Me.TabPage1.Text = "Recepty"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.PanelH.Location = New System.Drawing.Point(0, 299)
        Me.PanelH.Size = New System.Drawing.Size(683, 2)
        '
        'FSplitH: grid above, toolbar and recipe preview below
        '
        Me.FSplitH.Location = New System.Drawing.Point(0, 0)
        Me.FSplitH.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.FSplitH.Panel1.Controls.Add(Me.FGrid)
        Me.FSplitH.Panel1MinSize = 0
        Me.FSplitH.Panel2.Controls.Add(Me.Panel1)
        Me.FSplitH.Panel2.Controls.Add(Me.ToolPanel)
        Me.FSplitH.Size = New System.Drawing.Size(683, 553)
        Me.FSplitH.SplitterDistance = 300
        '
        'FGrid: the column names give the SQL fields (ArName = A.rName), the header texts are language keys
        '
        Me.FGrid.AllowUserToAddRows = False
        Me.FGrid.AllowUserToDeleteRows = False
        Me.FGrid.BackgroundColor = System.Drawing.Color.White
        Me.FGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ArID, Me.ArCheck, Me.ArCategory_ID, Me.ArName, Me.ArTime, Me.ArRating, Me.ArDifficulty, Me.ArAuthor, Me.ArPicture, Me.ArVerifing})
        Me.FGrid.Location = New System.Drawing.Point(0, 3)
        Me.FGrid.MultiSelect = False
        Me.FGrid.RowHeadersVisible = False
        Me.FGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.FGrid.Size = New System.Drawing.Size(678, 291)
        Me.ArID.HeaderText = "MAI00113"
        Me.ArID.Name = "ArID"
        Me.ArID.Visible = False
        Me.ArCheck.HeaderText = ""
        Me.ArCheck.Name = "ArCheck"
        Me.ArCheck.Width = 25
        Me.ArCategory_ID.HeaderText = "EDR00010"
        Me.ArCategory_ID.Name = "ArCategory_ID"
        Me.ArCategory_ID.ReadOnly = True
        Me.ArName.HeaderText = "EDR00009"
        Me.ArName.Name = "ArName"
        Me.ArName.ReadOnly = True
        Me.ArName.Width = 250
        Me.ArTime.HeaderText = "EDR00014"
        Me.ArTime.Name = "ArTime"
        Me.ArTime.ReadOnly = True
        Me.ArTime.Width = 60
        Me.ArRating.HeaderText = "EDR00017"
        Me.ArRating.Name = "ArRating"
        Me.ArRating.ReadOnly = True
        Me.ArDifficulty.HeaderText = "EDR00018"
        Me.ArDifficulty.Name = "ArDifficulty"
        Me.ArDifficulty.ReadOnly = True
        Me.ArAuthor.HeaderText = "EDR00008"
        Me.ArAuthor.Name = "ArAuthor"
        Me.ArAuthor.ReadOnly = True
        Me.ArPicture.HeaderText = "EDR00007"
        Me.ArPicture.Name = "ArPicture"
        Me.ArPicture.ReadOnly = True
        Me.ArPicture.Width = 60
        Me.ArVerifing.HeaderText = "EDR00016"
        Me.ArVerifing.Name = "ArVerifing"
        Me.ArVerifing.ReadOnly = True
        Me.ArVerifing.Width = 60
        '
        'ToolPanel
        '
        Me.ToolPanel.Controls.Add(Me.ButtonTool_New)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Edit)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Edits)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Delete)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_FullView)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Bin)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Print)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Import)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Export)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Discussion)
        Me.ToolPanel.Controls.Add(Me.PictureBox33)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Minutka)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Convert)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_ConvertBody)
        Me.ToolPanel.Controls.Add(Me.FQuickSearch)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Up)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Center)
        Me.ToolPanel.Controls.Add(Me.ButtonTool_Down)
        Me.ToolPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.ToolPanel.Size = New System.Drawing.Size(683, 36)
        Me.ButtonTool_New.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_New.Image = CType(resources.GetObject("ButtonTool_New.Image"), System.Drawing.Image)
        Me.ButtonTool_New.Location = New System.Drawing.Point(8, 5)
        Me.ButtonTool_New.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Edit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Edit.Image = CType(resources.GetObject("ButtonTool_Edit.Image"), System.Drawing.Image)
        Me.ButtonTool_Edit.Location = New System.Drawing.Point(39, 5)
        Me.ButtonTool_Edit.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Edits.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Edits.Image = CType(resources.GetObject("ButtonTool_Edits.Image"), System.Drawing.Image)
        Me.ButtonTool_Edits.Location = New System.Drawing.Point(70, 5)
        Me.ButtonTool_Edits.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Delete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Delete.Image = CType(resources.GetObject("ButtonTool_Delete.Image"), System.Drawing.Image)
        Me.ButtonTool_Delete.Location = New System.Drawing.Point(101, 5)
        Me.ButtonTool_Delete.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_FullView.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_FullView.Image = CType(resources.GetObject("ButtonTool_FullView.Image"), System.Drawing.Image)
        Me.ButtonTool_FullView.Location = New System.Drawing.Point(132, 5)
        Me.ButtonTool_FullView.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Bin.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Bin.Image = CType(resources.GetObject("ButtonTool_Bin.Image"), System.Drawing.Image)
        Me.ButtonTool_Bin.Location = New System.Drawing.Point(163, 5)
        Me.ButtonTool_Bin.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Print.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Print.Image = CType(resources.GetObject("ButtonTool_Print.Image"), System.Drawing.Image)
        Me.ButtonTool_Print.Location = New System.Drawing.Point(194, 5)
        Me.ButtonTool_Print.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Import.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Import.Image = CType(resources.GetObject("ButtonTool_Import.Image"), System.Drawing.Image)
        Me.ButtonTool_Import.Location = New System.Drawing.Point(225, 5)
        Me.ButtonTool_Import.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Export.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Export.Image = CType(resources.GetObject("ButtonTool_Export.Image"), System.Drawing.Image)
        Me.ButtonTool_Export.Location = New System.Drawing.Point(256, 5)
        Me.ButtonTool_Export.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Discussion.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Discussion.Image = CType(resources.GetObject("ButtonTool_Discussion.Image"), System.Drawing.Image)
        Me.ButtonTool_Discussion.Location = New System.Drawing.Point(287, 5)
        Me.ButtonTool_Discussion.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox33.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox33.Image = CType(resources.GetObject("PictureBox33.Image"), System.Drawing.Image)
        Me.PictureBox33.Location = New System.Drawing.Point(318, 5)
        Me.PictureBox33.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Minutka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Minutka.Image = CType(resources.GetObject("ButtonTool_Minutka.Image"), System.Drawing.Image)
        Me.ButtonTool_Minutka.Location = New System.Drawing.Point(349, 5)
        Me.ButtonTool_Minutka.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Convert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Convert.Image = CType(resources.GetObject("ButtonTool_Convert.Image"), System.Drawing.Image)
        Me.ButtonTool_Convert.Location = New System.Drawing.Point(380, 5)
        Me.ButtonTool_Convert.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_ConvertBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_ConvertBody.Image = CType(resources.GetObject("ButtonTool_ConvertBody.Image"), System.Drawing.Image)
        Me.ButtonTool_ConvertBody.Location = New System.Drawing.Point(411, 5)
        Me.ButtonTool_ConvertBody.Size = New System.Drawing.Size(25, 25)
        Me.FQuickSearch.Location = New System.Drawing.Point(450, 8)
        Me.FQuickSearch.Size = New System.Drawing.Size(120, 20)
        Me.ButtonTool_Up.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTool_Up.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Up.Image = CType(resources.GetObject("ButtonTool_Up.Image"), System.Drawing.Image)
        Me.ButtonTool_Up.Location = New System.Drawing.Point(584, 5)
        Me.ButtonTool_Up.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Center.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTool_Center.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Center.Image = CType(resources.GetObject("ButtonTool_Center.Image"), System.Drawing.Image)
        Me.ButtonTool_Center.Location = New System.Drawing.Point(615, 5)
        Me.ButtonTool_Center.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Down.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonTool_Down.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Down.Image = CType(resources.GetObject("ButtonTool_Down.Image"), System.Drawing.Image)
        Me.ButtonTool_Down.Location = New System.Drawing.Point(646, 5)
        Me.ButtonTool_Down.Size = New System.Drawing.Size(25, 25)
        '
        'Panel1 with FHtml: recipe preview
        '
        Me.Panel1.Controls.Add(Me.FHtml)
        Me.Panel1.Location = New System.Drawing.Point(0, 40)
        Me.Panel1.Size = New System.Drawing.Size(678, 202)
        Me.FHtml.Location = New System.Drawing.Point(0, 0)
        Me.FHtml.MinimumSize = New System.Drawing.Size(20, 20)
        Me.FHtml.Size = New System.Drawing.Size(678, 202)
        '
        'TabPage2: web pane
        '
        Me.TabPage2.Controls.Add(Me.ToolStrip1)
        Me.TabPage2.Controls.Add(Me.PictureBox15)
        Me.TabPage2.Controls.Add(Me.PictureBox16)
        Me.TabPage2.Controls.Add(Me.PictureBox17)
        Me.TabPage2.Controls.Add(Me.PictureBox18)
        Me.TabPage2.Controls.Add(Me.PictureBox19)
        Me.TabPage2.Controls.Add(Me.PictureBox38)
        Me.TabPage2.Controls.Add(Me.FMWAdres)
        Me.TabPage2.Controls.Add(Me.PictureBox20)
        Me.TabPage2.Controls.Add(Me.PictureBox21)
        Me.TabPage2.Controls.Add(Me.PictureBox22)
        Me.TabPage2.Controls.Add(Me.PictureBox23)
        Me.TabPage2.Controls.Add(Me.RTFBox)
        Me.TabPage2.Controls.Add(Me.FHtmW)
        Me.TabPage2.Controls.Add(Me.Picture_Loading)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Size = New System.Drawing.Size(677, 549)
        Me.TabPage2.Tag = "WEB00001"
        Me.TabPage2.Text = "Internet"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FWWWBack, Me.FWWWNext, Me.FWWWRefresh, Me.FWWWEkucharka, Me.FWWWText, Me.FWWWRun, Me.toolStripSeparator, Me.ToolStripLabel1, Me.ToolStripTextBox1, Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton5, Me.ToolStripButton6, Me.toolStripSeparator1, Me.PrintToolStripButton, Me.CutToolStripButton})
        Me.ToolStrip1.Visible = False
        Me.PictureBox15.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox15.Image = CType(resources.GetObject("PictureBox15.Image"), System.Drawing.Image)
        Me.PictureBox15.Location = New System.Drawing.Point(6, 4)
        Me.PictureBox15.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox16.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox16.Image = CType(resources.GetObject("PictureBox16.Image"), System.Drawing.Image)
        Me.PictureBox16.Location = New System.Drawing.Point(36, 4)
        Me.PictureBox16.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox17.Image = CType(resources.GetObject("PictureBox17.Image"), System.Drawing.Image)
        Me.PictureBox17.Location = New System.Drawing.Point(66, 4)
        Me.PictureBox17.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox18.Image = CType(resources.GetObject("PictureBox18.Image"), System.Drawing.Image)
        Me.PictureBox18.Location = New System.Drawing.Point(96, 4)
        Me.PictureBox18.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox19.Image = CType(resources.GetObject("PictureBox19.Image"), System.Drawing.Image)
        Me.PictureBox19.Location = New System.Drawing.Point(126, 4)
        Me.PictureBox19.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox38.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox38.Image = CType(resources.GetObject("PictureBox38.Image"), System.Drawing.Image)
        Me.PictureBox38.Location = New System.Drawing.Point(156, 4)
        Me.PictureBox38.Size = New System.Drawing.Size(25, 25)
        Me.FMWAdres.Location = New System.Drawing.Point(190, 6)
        Me.FMWAdres.Size = New System.Drawing.Size(277, 21)
        Me.PictureBox20.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox20.Image = CType(resources.GetObject("PictureBox20.Image"), System.Drawing.Image)
        Me.PictureBox20.Location = New System.Drawing.Point(526, 4)
        Me.PictureBox20.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox21.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox21.Image = CType(resources.GetObject("PictureBox21.Image"), System.Drawing.Image)
        Me.PictureBox21.Location = New System.Drawing.Point(561, 4)
        Me.PictureBox21.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox22.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox22.Image = CType(resources.GetObject("PictureBox22.Image"), System.Drawing.Image)
        Me.PictureBox22.Location = New System.Drawing.Point(596, 4)
        Me.PictureBox22.Size = New System.Drawing.Size(25, 25)
        Me.PictureBox23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox23.Image = CType(resources.GetObject("PictureBox23.Image"), System.Drawing.Image)
        Me.PictureBox23.Location = New System.Drawing.Point(631, 4)
        Me.PictureBox23.Size = New System.Drawing.Size(25, 25)
        Me.RTFBox.Location = New System.Drawing.Point(0, 34)
        Me.RTFBox.Size = New System.Drawing.Size(678, 492)
        Me.RTFBox.Visible = False
        Me.FHtmW.Location = New System.Drawing.Point(0, 34)
        Me.FHtmW.MinimumSize = New System.Drawing.Size(20, 20)
        Me.FHtmW.Size = New System.Drawing.Size(678, 492)
        Me.Picture_Loading.Image = CType(resources.GetObject("Picture_Loading.Image"), System.Drawing.Image)
        Me.Picture_Loading.Location = New System.Drawing.Point(5, 526)
        Me.Picture_Loading.Size = New System.Drawing.Size(220, 19)
        Me.Picture_Loading.Visible = False
        '
        'TabPage4: help
        '
        Me.TabPage4.Controls.Add(Me.FHtmlHelp)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Size = New System.Drawing.Size(677, 549)
        Me.TabPage4.Tag = "MAI00199"
        Me.TabPage4.Text = "Nápověda"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.FHtmlHelp.Location = New System.Drawing.Point(0, 0)
        Me.FHtmlHelp.MinimumSize = New System.Drawing.Size(20, 20)
        Me.FHtmlHelp.Size = New System.Drawing.Size(678, 549)
        '
        'FMenuGrid: grid context menu; each Tag is the language key of the item's text
        '
        Me.FMenuGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FMGEdit, Me.FMGError, Me.ToolStripSeparator4, Me.FMGFavourite, Me.ToolStripMenuItem1, Me.ToolStripSeparator5, Me.FMGOznacVse, Me.FMGOdznacVse, Me.FMGInverze, Me.ToolStripSeparator2, Me.PřidatDoNákupníhoLístkuToolStripMenuItem, Me.PřidatDoKalendářeToolStripMenuItem, Me.VytisknoutToolStripMenuItem})
        Me.FMGEdit.Tag = "MAI00124"
        Me.FMGEdit.Text = "Upravit recept"
        Me.FMGError.Tag = "MAI00131"
        Me.FMGError.Text = "Označit jako chybný recept"
        Me.FMGFavourite.Tag = "MAI00132"
        Me.FMGFavourite.Text = "Přidat do oblíbených"
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FMGRating0, Me.FMGRating1, Me.FMGRating2, Me.FMGRating3, Me.FMGRating4, Me.FMGRating5})
        Me.ToolStripMenuItem1.Tag = "MAI00114"
        Me.ToolStripMenuItem1.Text = "Hodnocení"
        Me.FMGRating0.Tag = "RAT00000"
        Me.FMGRating0.Text = "Nehodnoceno"
        Me.FMGRating1.Text = "*"
        Me.FMGRating2.Text = "**"
        Me.FMGRating3.Text = "***"
        Me.FMGRating4.Text = "****"
        Me.FMGRating5.Text = "*****"
        Me.FMGOznacVse.Tag = "MAI00136"
        Me.FMGOznacVse.Text = "Označit vše"
        Me.FMGOdznacVse.Tag = "MAI00137"
        Me.FMGOdznacVse.Text = "Zrušit označení"
        Me.FMGInverze.Tag = "MAI00138"
        Me.FMGInverze.Text = "Obrátit označení"
        Me.PřidatDoNákupníhoLístkuToolStripMenuItem.Tag = "MAI00189"
        Me.PřidatDoNákupníhoLístkuToolStripMenuItem.Text = "Přidat do nákupního seznamu"
        Me.PřidatDoKalendářeToolStripMenuItem.Tag = "CAL00020"
        Me.PřidatDoKalendářeToolStripMenuItem.Text = "Přidat do kalendáře"
        Me.VytisknoutToolStripMenuItem.Tag = "MAI00190"
        Me.VytisknoutToolStripMenuItem.Text = "Vytisknout recept"
        '
        'Image lists (placeholder images in FMain.resx)
        '
        Me.FImageTree.ImageStream = CType(resources.GetObject("FImageTree.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FImageTree.TransparentColor = System.Drawing.Color.Transparent
        Me.FImageFavourite.ImageStream = CType(resources.GetObject("FImageFavourite.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FImageFavourite.TransparentColor = System.Drawing.Color.Transparent
        Me.FImageGrid.ImageStream = CType(resources.GetObject("FImageGrid.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FImageGrid.TransparentColor = System.Drawing.Color.Transparent
        Me.FMenuIcons.ImageStream = CType(resources.GetObject("FMenuIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.FMenuIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.Pict_ToolMain1.ImageStream = CType(resources.GetObject("Pict_ToolMain1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Pict_ToolMain1.TransparentColor = System.Drawing.Color.Transparent
        Me.Pict_ToolMain2.ImageStream = CType(resources.GetObject("Pict_ToolMain2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Pict_ToolMain2.TransparentColor = System.Drawing.Color.Transparent
        Me.Pict_MainMenu.ImageStream = CType(resources.GetObject("Pict_MainMenu.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Pict_MainMenu.TransparentColor = System.Drawing.Color.Transparent
        Me.Pict_Web.ImageStream = CType(resources.GetObject("Pict_Web.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Pict_Web.TransparentColor = System.Drawing.Color.Transparent
        '
        'FTView: preview delay after a row change; FTUpdate: one-shot online check, started later
        '
        Me.FTView.Interval = 300
        Me.FTUpdate.Interval = 1000
        '
        'FMain
        '
        Me.BackColor = System.Drawing.Color.FromArgb(90, 60, 30)
        Me.Controls.Add(Me.HiddenPanel)
        Me.Controls.Add(Me.PanelV)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button_GenerovatBalicek)
        Me.Controls.Add(Me.Button_NeexistPicture)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.FTInfo)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.FTInfo2)
        Me.Controls.Add(Me.FSplitV)
        Me.Controls.Add(Me.FmPicture)
        Me.Controls.Add(Me.DataGrid1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox6)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.ClientSize = New System.Drawing.Size(1000, 700)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "eKucharka "
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button_GenerovatBalicek As System.Windows.Forms.Button
    Friend WithEvents Button_NeexistPicture As System.Windows.Forms.Button
    Friend WithEvents Button_save As System.Windows.Forms.Button
    Friend WithEvents ButtonTool_Convert As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_ConvertBody As System.Windows.Forms.PictureBox
    Friend WithEvents FBOK As System.Windows.Forms.Button
    Friend WithEvents FBStorno As System.Windows.Forms.Button
    Friend WithEvents FTCategory As System.Windows.Forms.ComboBox
    Friend WithEvents FTDifficulty As System.Windows.Forms.ComboBox
    Friend WithEvents FTRates As System.Windows.Forms.ComboBox
    Friend WithEvents FTUpdate As System.Windows.Forms.Timer
    Friend WithEvents HiddenPanel As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Picture_Loading As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox23 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox24 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox25 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox26 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox27 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox28 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox29 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox30 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox32 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox33 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox36 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox38 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ArID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ArCategory_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArTime As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArRating As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ArDifficulty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArAuthor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ArPicture As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ArVerifing As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class

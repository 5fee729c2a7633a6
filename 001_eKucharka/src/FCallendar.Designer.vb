<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCallendar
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FCallendar))
        Me.MonthCalendar1 = New System.Windows.Forms.MonthCalendar
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.List_Vecere = New System.Windows.Forms.ListBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.List_Obed = New System.Windows.Forms.ListBox
        Me.List_snidane = New System.Windows.Forms.ListBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.List_Ne = New System.Windows.Forms.ListBox
        Me.List_So = New System.Windows.Forms.ListBox
        Me.List_Pa = New System.Windows.Forms.ListBox
        Me.List_Ct = New System.Windows.Forms.ListBox
        Me.List_St = New System.Windows.Forms.ListBox
        Me.List_Ut = New System.Windows.Forms.ListBox
        Me.List_Po = New System.Windows.Forms.ListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button_PrintWeek = New System.Windows.Forms.Button
        Me.Close_Button = New System.Windows.Forms.Button
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button_AddShoppingList = New System.Windows.Forms.Button
        Me.Button_AddGoogleCallendar = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MonthCalendar1
        '
        Me.MonthCalendar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.MonthCalendar1.CalendarDimensions = New System.Drawing.Size(1, 4)
        Me.MonthCalendar1.Location = New System.Drawing.Point(718, 10)
        Me.MonthCalendar1.MaxSelectionCount = 1
        Me.MonthCalendar1.Name = "MonthCalendar1"
        Me.MonthCalendar1.TabIndex = 0
        Me.MonthCalendar1.TitleBackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.MonthCalendar1.TrailingForeColor = System.Drawing.Color.Gray
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Location = New System.Drawing.Point(144, 33)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(566, 556)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.Button30)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button21)
        Me.TabPage1.Controls.Add(Me.Button20)
        Me.TabPage1.Controls.Add(Me.Button18)
        Me.TabPage1.Controls.Add(Me.Button17)
        Me.TabPage1.Controls.Add(Me.Button16)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.Button15)
        Me.TabPage1.Controls.Add(Me.Button14)
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.List_Vecere)
        Me.TabPage1.Controls.Add(Me.Button12)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.List_Obed)
        Me.TabPage1.Controls.Add(Me.List_snidane)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(558, 530)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Tag = "CAL00002"
        Me.TabPage1.Text = "_Detail"
        '
        'Button30
        '
        Me.Button30.Image = CType(resources.GetObject("Button30.Image"), System.Drawing.Image)
        Me.Button30.Location = New System.Drawing.Point(527, 412)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(25, 25)
        Me.Button30.TabIndex = 35
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(527, 381)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(25, 25)
        Me.Button1.TabIndex = 34
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(527, 474)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(25, 25)
        Me.Button21.TabIndex = 37
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(527, 443)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(25, 25)
        Me.Button20.TabIndex = 36
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(527, 295)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(25, 25)
        Me.Button18.TabIndex = 33
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(527, 264)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(25, 25)
        Me.Button17.TabIndex = 32
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(527, 233)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(25, 25)
        Me.Button16.TabIndex = 31
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(527, 202)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(25, 25)
        Me.Button9.TabIndex = 30
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(527, 125)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(25, 25)
        Me.Button15.TabIndex = 29
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(527, 94)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(25, 25)
        Me.Button14.TabIndex = 28
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(527, 63)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(25, 25)
        Me.Button13.TabIndex = 27
        Me.Button13.UseVisualStyleBackColor = True
        '
        'List_Vecere
        '
        Me.List_Vecere.FormattingEnabled = True
        Me.List_Vecere.HorizontalScrollbar = True
        Me.List_Vecere.Location = New System.Drawing.Point(14, 373)
        Me.List_Vecere.Name = "List_Vecere"
        Me.List_Vecere.Size = New System.Drawing.Size(507, 134)
        Me.List_Vecere.TabIndex = 3
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(527, 32)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(25, 25)
        Me.Button12.TabIndex = 26
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 349)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = "CAL00006"
        Me.Label3.Text = "_Večeře:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 159)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "CAL00005"
        Me.Label2.Text = "_Oběd:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label1.Location = New System.Drawing.Point(11, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "CAL00004"
        Me.Label1.Text = "_Snídaně:"
        '
        'List_Obed
        '
        Me.List_Obed.FormattingEnabled = True
        Me.List_Obed.HorizontalScrollbar = True
        Me.List_Obed.Location = New System.Drawing.Point(14, 180)
        Me.List_Obed.Name = "List_Obed"
        Me.List_Obed.Size = New System.Drawing.Size(507, 160)
        Me.List_Obed.TabIndex = 3
        '
        'List_snidane
        '
        Me.List_snidane.FormattingEnabled = True
        Me.List_snidane.HorizontalScrollbar = True
        Me.List_snidane.Location = New System.Drawing.Point(14, 32)
        Me.List_snidane.Name = "List_snidane"
        Me.List_snidane.Size = New System.Drawing.Size(507, 121)
        Me.List_snidane.TabIndex = 3
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.White
        Me.TabPage2.Controls.Add(Me.Button27)
        Me.TabPage2.Controls.Add(Me.Button26)
        Me.TabPage2.Controls.Add(Me.Button25)
        Me.TabPage2.Controls.Add(Me.Button24)
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Button23)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button22)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.List_Ne)
        Me.TabPage2.Controls.Add(Me.List_So)
        Me.TabPage2.Controls.Add(Me.List_Pa)
        Me.TabPage2.Controls.Add(Me.List_Ct)
        Me.TabPage2.Controls.Add(Me.List_St)
        Me.TabPage2.Controls.Add(Me.List_Ut)
        Me.TabPage2.Controls.Add(Me.List_Po)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(558, 530)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Tag = "CAL00003"
        Me.TabPage2.Text = "_Týdenní přehled"
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.Location = New System.Drawing.Point(527, 493)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(25, 25)
        Me.Button27.TabIndex = 38
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), System.Drawing.Image)
        Me.Button26.Location = New System.Drawing.Point(527, 462)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(25, 25)
        Me.Button26.TabIndex = 37
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(527, 418)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(25, 25)
        Me.Button25.TabIndex = 36
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(527, 387)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(25, 25)
        Me.Button24.TabIndex = 35
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(527, 344)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(25, 25)
        Me.Button8.TabIndex = 34
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(527, 313)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(25, 25)
        Me.Button7.TabIndex = 33
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(527, 269)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(25, 25)
        Me.Button6.TabIndex = 32
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(527, 238)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(25, 25)
        Me.Button5.TabIndex = 31
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.Location = New System.Drawing.Point(527, 193)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(25, 25)
        Me.Button23.TabIndex = 30
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(527, 162)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(25, 25)
        Me.Button3.TabIndex = 29
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(527, 117)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(25, 25)
        Me.Button4.TabIndex = 28
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(527, 86)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(25, 25)
        Me.Button2.TabIndex = 27
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.Location = New System.Drawing.Point(527, 42)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(25, 25)
        Me.Button22.TabIndex = 26
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(527, 11)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(25, 25)
        Me.Button11.TabIndex = 25
        Me.Button11.UseVisualStyleBackColor = True
        '
        'List_Ne
        '
        Me.List_Ne.FormattingEnabled = True
        Me.List_Ne.HorizontalScrollbar = True
        Me.List_Ne.Location = New System.Drawing.Point(59, 456)
        Me.List_Ne.Name = "List_Ne"
        Me.List_Ne.Size = New System.Drawing.Size(462, 69)
        Me.List_Ne.TabIndex = 1
        '
        'List_So
        '
        Me.List_So.FormattingEnabled = True
        Me.List_So.HorizontalScrollbar = True
        Me.List_So.Location = New System.Drawing.Point(59, 381)
        Me.List_So.Name = "List_So"
        Me.List_So.Size = New System.Drawing.Size(462, 69)
        Me.List_So.TabIndex = 1
        '
        'List_Pa
        '
        Me.List_Pa.FormattingEnabled = True
        Me.List_Pa.HorizontalScrollbar = True
        Me.List_Pa.Location = New System.Drawing.Point(59, 306)
        Me.List_Pa.Name = "List_Pa"
        Me.List_Pa.Size = New System.Drawing.Size(463, 69)
        Me.List_Pa.TabIndex = 1
        '
        'List_Ct
        '
        Me.List_Ct.FormattingEnabled = True
        Me.List_Ct.HorizontalScrollbar = True
        Me.List_Ct.Location = New System.Drawing.Point(59, 231)
        Me.List_Ct.Name = "List_Ct"
        Me.List_Ct.Size = New System.Drawing.Size(462, 69)
        Me.List_Ct.TabIndex = 1
        '
        'List_St
        '
        Me.List_St.FormattingEnabled = True
        Me.List_St.HorizontalScrollbar = True
        Me.List_St.Location = New System.Drawing.Point(59, 156)
        Me.List_St.Name = "List_St"
        Me.List_St.Size = New System.Drawing.Size(462, 69)
        Me.List_St.TabIndex = 1
        '
        'List_Ut
        '
        Me.List_Ut.FormattingEnabled = True
        Me.List_Ut.HorizontalScrollbar = True
        Me.List_Ut.Location = New System.Drawing.Point(59, 81)
        Me.List_Ut.Name = "List_Ut"
        Me.List_Ut.Size = New System.Drawing.Size(462, 69)
        Me.List_Ut.TabIndex = 1
        '
        'List_Po
        '
        Me.List_Po.FormattingEnabled = True
        Me.List_Po.HorizontalScrollbar = True
        Me.List_Po.Location = New System.Drawing.Point(59, 6)
        Me.List_Po.Name = "List_Po"
        Me.List_Po.Size = New System.Drawing.Size(462, 69)
        Me.List_Po.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(9, 474)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(47, 29)
        Me.Label10.TabIndex = 0
        Me.Label10.Tag = "CAL00013"
        Me.Label10.Text = "Ne"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(8, 399)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(45, 29)
        Me.Label9.TabIndex = 0
        Me.Label9.Tag = "CAL00012"
        Me.Label9.Text = "So"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 324)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 29)
        Me.Label8.TabIndex = 0
        Me.Label8.Tag = "CAL00011"
        Me.Label8.Text = "Pá"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label7.Location = New System.Drawing.Point(8, 249)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(38, 29)
        Me.Label7.TabIndex = 0
        Me.Label7.Tag = "CAL00010"
        Me.Label7.Text = "Čt"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(37, 29)
        Me.Label6.TabIndex = 0
        Me.Label6.Tag = "CAL00009"
        Me.Label6.Text = "St"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label5.Location = New System.Drawing.Point(7, 95)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(38, 29)
        Me.Label5.TabIndex = 0
        Me.Label5.Tag = "CAL00008"
        Me.Label5.Text = "Út"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.84!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label4.Location = New System.Drawing.Point(8, 18)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 29)
        Me.Label4.TabIndex = 0
        Me.Label4.Tag = "CAL00007"
        Me.Label4.Text = "Po"
        '
        'Button_PrintWeek
        '
        Me.Button_PrintWeek.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_PrintWeek.Location = New System.Drawing.Point(144, 595)
        Me.Button_PrintWeek.Name = "Button_PrintWeek"
        Me.Button_PrintWeek.Size = New System.Drawing.Size(117, 25)
        Me.Button_PrintWeek.TabIndex = 7
        Me.Button_PrintWeek.Tag = "GLO00023"
        Me.Button_PrintWeek.Text = "_Vytisknout"
        Me.Button_PrintWeek.UseVisualStyleBackColor = True
        '
        'Close_Button
        '
        Me.Close_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Close_Button.Location = New System.Drawing.Point(794, 595)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(81, 25)
        Me.Close_Button.TabIndex = 5
        Me.Close_Button.Tag = "GLO00002"
        Me.Close_Button.Text = "_Zavřít"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(138, 631)
        Me.PictureBox4.TabIndex = 11
        Me.PictureBox4.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 13.68!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label11.Location = New System.Drawing.Point(157, 1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 25)
        Me.Label11.TabIndex = 12
        '
        'Button28
        '
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(749, 595)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(25, 25)
        Me.Button28.TabIndex = 13
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Image = CType(resources.GetObject("Button29.Image"), System.Drawing.Image)
        Me.Button29.Location = New System.Drawing.Point(718, 595)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(25, 25)
        Me.Button29.TabIndex = 14
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button_AddShoppingList
        '
        Me.Button_AddShoppingList.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_AddShoppingList.Location = New System.Drawing.Point(267, 595)
        Me.Button_AddShoppingList.Name = "Button_AddShoppingList"
        Me.Button_AddShoppingList.Size = New System.Drawing.Size(203, 25)
        Me.Button_AddShoppingList.TabIndex = 15
        Me.Button_AddShoppingList.Tag = "CAL00037"
        Me.Button_AddShoppingList.Text = "_Vložit do nákup. seznamu"
        Me.Button_AddShoppingList.UseVisualStyleBackColor = True
        '
        'Button_AddGoogleCallendar
        '
        Me.Button_AddGoogleCallendar.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Button_AddGoogleCallendar.Location = New System.Drawing.Point(476, 595)
        Me.Button_AddGoogleCallendar.Name = "Button_AddGoogleCallendar"
        Me.Button_AddGoogleCallendar.Size = New System.Drawing.Size(193, 25)
        Me.Button_AddGoogleCallendar.TabIndex = 16
        Me.Button_AddGoogleCallendar.Tag = "GLO00025"
        Me.Button_AddGoogleCallendar.Text = "_Vložit do Google kalendáře"
        Me.Button_AddGoogleCallendar.UseVisualStyleBackColor = True
        '
        'FCallendar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(100.0!, 100.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(887, 628)
        Me.Controls.Add(Me.Button_AddGoogleCallendar)
        Me.Controls.Add(Me.Button_AddShoppingList)
        Me.Controls.Add(Me.Button29)
        Me.Controls.Add(Me.Button28)
        Me.Controls.Add(Me.Button_PrintWeek)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MonthCalendar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FCallendar"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "CAL00001"
        Me.Text = "_Kalendar"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MonthCalendar1 As System.Windows.Forms.MonthCalendar
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents List_Vecere As System.Windows.Forms.ListBox
    Friend WithEvents List_Obed As System.Windows.Forms.ListBox
    Friend WithEvents List_snidane As System.Windows.Forms.ListBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Close_Button As System.Windows.Forms.Button
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents List_Po As System.Windows.Forms.ListBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents List_Ne As System.Windows.Forms.ListBox
    Friend WithEvents List_So As System.Windows.Forms.ListBox
    Friend WithEvents List_Pa As System.Windows.Forms.ListBox
    Friend WithEvents List_Ct As System.Windows.Forms.ListBox
    Friend WithEvents List_St As System.Windows.Forms.ListBox
    Friend WithEvents List_Ut As System.Windows.Forms.ListBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button_PrintWeek As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button_AddShoppingList As System.Windows.Forms.Button
    Friend WithEvents Button_AddGoogleCallendar As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
End Class

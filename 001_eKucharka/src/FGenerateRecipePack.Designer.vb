Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FGenerateRecipePack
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FGenerateRecipePack))
        Me.Text_Where = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Text_CountRecipes = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.Text_Name = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Text_Note = New System.Windows.Forms.TextBox
        Me.Text_IsPublic = New System.Windows.Forms.CheckBox
        Me.Button_Generate = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.Text_Date = New System.Windows.Forms.DateTimePicker
        Me.Label6 = New System.Windows.Forms.Label
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
        Me.Button_GenerateAllPacks = New System.Windows.Forms.Button
        Me.Button_FixPictures = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Text_EKID = New System.Windows.Forms.TextBox
        Me.Text_FromPeriod = New System.Windows.Forms.MaskedTextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Text_GenerateCode = New System.Windows.Forms.TextBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.Text_ToPeriod = New System.Windows.Forms.MaskedTextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.Check_Nahrat = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        CType(Me.Text_CountRecipes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Text_Where
        '
        Me.Text_Where.Location = New System.Drawing.Point(130, 12)
        Me.Text_Where.Name = "Text_Where"
        Me.Text_Where.Size = New System.Drawing.Size(362, 20)
        Me.Text_Where.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(26, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 15)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Podmínka:"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(498, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 27)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "&Počet záznamů"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(26, 61)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 15)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Počet receptů:"
        '
        'Text_CountRecipes
        '
        Me.Text_CountRecipes.Location = New System.Drawing.Point(131, 59)
        Me.Text_CountRecipes.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.Text_CountRecipes.Name = "Text_CountRecipes"
        Me.Text_CountRecipes.Size = New System.Drawing.Size(74, 20)
        Me.Text_CountRecipes.TabIndex = 4
        Me.Text_CountRecipes.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 87)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Název:"
        '
        'Text_Name
        '
        Me.Text_Name.Location = New System.Drawing.Point(131, 85)
        Me.Text_Name.Name = "Text_Name"
        Me.Text_Name.Size = New System.Drawing.Size(92, 20)
        Me.Text_Name.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(229, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 15)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = ".ecf"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(24, 114)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Poznámka:"
        '
        'Text_Note
        '
        Me.Text_Note.Location = New System.Drawing.Point(131, 111)
        Me.Text_Note.Name = "Text_Note"
        Me.Text_Note.Size = New System.Drawing.Size(361, 20)
        Me.Text_Note.TabIndex = 9
        '
        'Text_IsPublic
        '
        Me.Text_IsPublic.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Text_IsPublic.Checked = True
        Me.Text_IsPublic.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Text_IsPublic.Location = New System.Drawing.Point(23, 149)
        Me.Text_IsPublic.Name = "Text_IsPublic"
        Me.Text_IsPublic.Size = New System.Drawing.Size(123, 20)
        Me.Text_IsPublic.TabIndex = 11
        Me.Text_IsPublic.Text = "Zveřejnit"
        Me.Text_IsPublic.UseVisualStyleBackColor = True
        '
        'Button_Generate
        '
        Me.Button_Generate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button_Generate.Location = New System.Drawing.Point(344, 449)
        Me.Button_Generate.Name = "Button_Generate"
        Me.Button_Generate.Size = New System.Drawing.Size(117, 32)
        Me.Button_Generate.TabIndex = 12
        Me.Button_Generate.Text = "&Generovat"
        Me.Button_Generate.UseVisualStyleBackColor = False
        '
        'Button_Close
        '
        Me.Button_Close.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button_Close.Location = New System.Drawing.Point(232, 450)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(96, 31)
        Me.Button_Close.TabIndex = 13
        Me.Button_Close.Text = "&Zavřít"
        Me.Button_Close.UseVisualStyleBackColor = False
        '
        'Text_Date
        '
        Me.Text_Date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.Text_Date.Location = New System.Drawing.Point(391, 148)
        Me.Text_Date.Name = "Text_Date"
        Me.Text_Date.Size = New System.Drawing.Size(101, 20)
        Me.Text_Date.TabIndex = 14
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(252, 152)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Datum zveřejnění:"
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(515, 384)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(90, 60)
        Me.WebBrowser1.TabIndex = 16
        '
        'Button_GenerateAllPacks
        '
        Me.Button_GenerateAllPacks.Location = New System.Drawing.Point(12, 460)
        Me.Button_GenerateAllPacks.Name = "Button_GenerateAllPacks"
        Me.Button_GenerateAllPacks.Size = New System.Drawing.Size(181, 24)
        Me.Button_GenerateAllPacks.TabIndex = 17
        Me.Button_GenerateAllPacks.Text = "Přegenerovat stávající balíčky"
        Me.Button_GenerateAllPacks.UseVisualStyleBackColor = True
        '
        'Button_FixPictures
        '
        Me.Button_FixPictures.Location = New System.Drawing.Point(12, 429)
        Me.Button_FixPictures.Name = "Button_FixPictures"
        Me.Button_FixPictures.Size = New System.Drawing.Size(181, 25)
        Me.Button_FixPictures.TabIndex = 18
        Me.Button_FixPictures.Text = "Oprava obrazků"
        Me.Button_FixPictures.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 401)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(181, 22)
        Me.Button2.TabIndex = 19
        Me.Button2.Text = "Search text"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Text_EKID
        '
        Me.Text_EKID.Location = New System.Drawing.Point(1113, 76)
        Me.Text_EKID.Name = "Text_EKID"
        Me.Text_EKID.Size = New System.Drawing.Size(85, 20)
        Me.Text_EKID.TabIndex = 20
        '
        'Text_FromPeriod
        '
        Me.Text_FromPeriod.Location = New System.Drawing.Point(890, 76)
        Me.Text_FromPeriod.Mask = "000000"
        Me.Text_FromPeriod.Name = "Text_FromPeriod"
        Me.Text_FromPeriod.Size = New System.Drawing.Size(54, 20)
        Me.Text_FromPeriod.TabIndex = 21
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(685, 76)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(199, 15)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Datum předplatného od [YYYYMM]:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(1071, 76)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(36, 15)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "EKId:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.92!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label9.Location = New System.Drawing.Point(687, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 15)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Vygenerovaný kód:"
        '
        'Text_GenerateCode
        '
        Me.Text_GenerateCode.Location = New System.Drawing.Point(818, 102)
        Me.Text_GenerateCode.Name = "Text_GenerateCode"
        Me.Text_GenerateCode.Size = New System.Drawing.Size(380, 20)
        Me.Text_GenerateCode.TabIndex = 25
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(1204, 52)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(67, 44)
        Me.Button3.TabIndex = 26
        Me.Button3.Text = "Generuj kód"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(960, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(26, 15)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Do:"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(1204, 98)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(66, 27)
        Me.Button4.TabIndex = 29
        Me.Button4.Text = "Dekóduj"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Text_ToPeriod
        '
        Me.Text_ToPeriod.Location = New System.Drawing.Point(992, 76)
        Me.Text_ToPeriod.Mask = "000000"
        Me.Text_ToPeriod.Name = "Text_ToPeriod"
        Me.Text_ToPeriod.Size = New System.Drawing.Size(51, 20)
        Me.Text_ToPeriod.TabIndex = 30
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(12, 371)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(181, 24)
        Me.Button5.TabIndex = 31
        Me.Button5.Text = "Načíst staré ECF"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel1.Location = New System.Drawing.Point(16, 181)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(652, 8)
        Me.Panel1.TabIndex = 32
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateTimePicker1.Location = New System.Drawing.Point(150, 206)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(119, 20)
        Me.DateTimePicker1.TabIndex = 33
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(23, 210)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 15)
        Me.Label11.TabIndex = 34
        Me.Label11.Text = "Datum zveřejnění:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(27, 240)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 15)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Číslo balíčku:"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(149, 237)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(119, 21)
        Me.ComboBox1.TabIndex = 36
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(475, 205)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(162, 21)
        Me.Button6.TabIndex = 37
        Me.Button6.Text = "Button6"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Check_Nahrat
        '
        Me.Check_Nahrat.AutoSize = True
        Me.Check_Nahrat.Checked = True
        Me.Check_Nahrat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Check_Nahrat.Location = New System.Drawing.Point(270, 85)
        Me.Check_Nahrat.Name = "Check_Nahrat"
        Me.Check_Nahrat.Size = New System.Drawing.Size(191, 19)
        Me.Check_Nahrat.TabIndex = 38
        Me.Check_Nahrat.Text = "Nahrát na web recipe-portal.example"
        Me.Check_Nahrat.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(30, 287)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(75, 30)
        Me.Button7.TabIndex = 39
        Me.Button7.Text = "XXXXXXXX"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(255, 287)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(102, 32)
        Me.Button8.TabIndex = 40
        Me.Button8.Text = "Button8"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(475, 449)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(83, 32)
        Me.Button9.TabIndex = 41
        Me.Button9.Text = "Přegenerovat"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'FGenerateRecipePack
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(682, 494)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Check_Nahrat)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.DateTimePicker1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Text_ToPeriod)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Text_GenerateCode)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Text_FromPeriod)
        Me.Controls.Add(Me.Text_EKID)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button_FixPictures)
        Me.Controls.Add(Me.Button_GenerateAllPacks)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Text_Date)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.Button_Generate)
        Me.Controls.Add(Me.Text_IsPublic)
        Me.Controls.Add(Me.Text_Note)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Text_Name)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Text_CountRecipes)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Text_Where)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FGenerateRecipePack"
        Me.Text = "Generování balíčků receptů"
        CType(Me.Text_CountRecipes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Text_Where As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Text_CountRecipes As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Text_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Text_Note As System.Windows.Forms.TextBox
    Friend WithEvents Text_IsPublic As System.Windows.Forms.CheckBox
    Friend WithEvents Button_Generate As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents Text_Date As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents Button_GenerateAllPacks As System.Windows.Forms.Button
    Friend WithEvents Button_FixPictures As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Text_EKID As System.Windows.Forms.TextBox
    Friend WithEvents Text_FromPeriod As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Text_GenerateCode As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Text_ToPeriod As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Check_Nahrat As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
End Class

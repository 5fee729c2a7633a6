<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FImportPackageRecipes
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
        Me.Panel_Steps = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label_Step1 = New System.Windows.Forms.Label
        Me.Label_Step2 = New System.Windows.Forms.Label
        Me.Label_Step3 = New System.Windows.Forms.Label
        Me.Label_Step4 = New System.Windows.Forms.Label
        Me.FStep0 = New System.Windows.Forms.Panel
        Me.Label_Intro = New System.Windows.Forms.Label
        Me.FStep1 = New System.Windows.Forms.Panel
        Me.Label_Searching = New System.Windows.Forms.Label
        Me.Label_SearchResult = New System.Windows.Forms.Label
        Me.FStep2 = New System.Windows.Forms.Panel
        Me.Label_Select = New System.Windows.Forms.Label
        Me.FGridPacks = New System.Windows.Forms.DataGridView
        Me.PName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PCheck = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.PFile = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PCount = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PInfo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FStep3 = New System.Windows.Forms.Panel
        Me.Label_Confirm = New System.Windows.Forms.Label
        Me.Label_ConfirmCount = New System.Windows.Forms.Label
        Me.FStep4 = New System.Windows.Forms.Panel
        Me.Label_InfoDownloading = New System.Windows.Forms.Label
        Me.Label_Backbround = New System.Windows.Forms.Label
        Me.Label_Backbround2 = New System.Windows.Forms.Label
        Me.ProgressBar_End = New System.Windows.Forms.ProgressBar
        Me.Label_End = New System.Windows.Forms.Label
        Me.Back_Button = New System.Windows.Forms.Button
        Me.Next_Button = New System.Windows.Forms.Button
        Me.Button_Close = New System.Windows.Forms.Button
        Me.FStepItem = New System.Windows.Forms.TextBox
        Me.IsExternalRuning = New System.Windows.Forms.CheckBox
        Me.ImportWorker = New System.ComponentModel.BackgroundWorker
        Me.Timer_Progress = New System.Windows.Forms.Timer(Me.components)
        Me.Panel_Steps.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FStep0.SuspendLayout()
        Me.FStep1.SuspendLayout()
        Me.FStep2.SuspendLayout()
        CType(Me.FGridPacks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FStep3.SuspendLayout()
        Me.FStep4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel_Steps
        '
        Me.Panel_Steps.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel_Steps.Controls.Add(Me.PictureBox2)
        Me.Panel_Steps.Controls.Add(Me.PictureBox3)
        Me.Panel_Steps.Controls.Add(Me.PictureBox4)
        Me.Panel_Steps.Controls.Add(Me.PictureBox5)
        Me.Panel_Steps.Controls.Add(Me.Label_Step1)
        Me.Panel_Steps.Controls.Add(Me.Label_Step2)
        Me.Panel_Steps.Controls.Add(Me.Label_Step3)
        Me.Panel_Steps.Controls.Add(Me.Label_Step4)
        Me.Panel_Steps.Location = New System.Drawing.Point(0, 0)
        Me.Panel_Steps.Name = "Panel_Steps"
        Me.Panel_Steps.Size = New System.Drawing.Size(150, 312)
        Me.Panel_Steps.TabIndex = 0
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(10, 20)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(10, 45)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.TabIndex = 1
        Me.PictureBox3.TabStop = False
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(10, 70)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 2
        Me.PictureBox4.TabStop = False
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(10, 95)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'Label_Step1
        '
        Me.Label_Step1.AutoSize = True
        Me.Label_Step1.Location = New System.Drawing.Point(30, 21)
        Me.Label_Step1.Name = "Label_Step1"
        Me.Label_Step1.Size = New System.Drawing.Size(100, 13)
        Me.Label_Step1.TabIndex = 4
        Me.Label_Step1.Tag = "IMR00163"
        Me.Label_Step1.Text = "_Vyhledání balíčků"
        '
        'Label_Step2
        '
        Me.Label_Step2.AutoSize = True
        Me.Label_Step2.Location = New System.Drawing.Point(30, 46)
        Me.Label_Step2.Name = "Label_Step2"
        Me.Label_Step2.Size = New System.Drawing.Size(100, 13)
        Me.Label_Step2.TabIndex = 5
        Me.Label_Step2.Tag = "IMR00164"
        Me.Label_Step2.Text = "_Výběr balíčků"
        '
        'Label_Step3
        '
        Me.Label_Step3.AutoSize = True
        Me.Label_Step3.Location = New System.Drawing.Point(30, 71)
        Me.Label_Step3.Name = "Label_Step3"
        Me.Label_Step3.Size = New System.Drawing.Size(100, 13)
        Me.Label_Step3.TabIndex = 6
        Me.Label_Step3.Tag = "IMR00165"
        Me.Label_Step3.Text = "_Potvrzení"
        '
        'Label_Step4
        '
        Me.Label_Step4.AutoSize = True
        Me.Label_Step4.Location = New System.Drawing.Point(30, 96)
        Me.Label_Step4.Name = "Label_Step4"
        Me.Label_Step4.Size = New System.Drawing.Size(100, 13)
        Me.Label_Step4.TabIndex = 7
        Me.Label_Step4.Tag = "IMR00166"
        Me.Label_Step4.Text = "_Stažení a import"
        '
        'FStep0
        '
        Me.FStep0.Controls.Add(Me.Label_Intro)
        Me.FStep0.Location = New System.Drawing.Point(160, 10)
        Me.FStep0.Name = "FStep0"
        Me.FStep0.Size = New System.Drawing.Size(430, 295)
        Me.FStep0.TabIndex = 1
        '
        'Label_Intro
        '
        Me.Label_Intro.Location = New System.Drawing.Point(5, 10)
        Me.Label_Intro.Name = "Label_Intro"
        Me.Label_Intro.Size = New System.Drawing.Size(420, 120)
        Me.Label_Intro.TabIndex = 0
        Me.Label_Intro.Tag = "IMR00167"
        Me.Label_Intro.Text = "_Průvodce vyhledá na internetu nové balíčky receptů, stáhne vybrané balíčky a naimportuje jejich recepty do eKuchařky."
        '
        'FStep1
        '
        Me.FStep1.Controls.Add(Me.Label_Searching)
        Me.FStep1.Controls.Add(Me.Label_SearchResult)
        Me.FStep1.Location = New System.Drawing.Point(160, 10)
        Me.FStep1.Name = "FStep1"
        Me.FStep1.Size = New System.Drawing.Size(430, 295)
        Me.FStep1.TabIndex = 2
        Me.FStep1.Visible = False
        '
        'Label_Searching
        '
        Me.Label_Searching.AutoSize = True
        Me.Label_Searching.Location = New System.Drawing.Point(5, 10)
        Me.Label_Searching.Name = "Label_Searching"
        Me.Label_Searching.Size = New System.Drawing.Size(200, 13)
        Me.Label_Searching.TabIndex = 0
        Me.Label_Searching.Tag = "IMR00168"
        Me.Label_Searching.Text = "_Vyhledávání nových balíčků receptů..."
        '
        'Label_SearchResult
        '
        Me.Label_SearchResult.Location = New System.Drawing.Point(5, 40)
        Me.Label_SearchResult.Name = "Label_SearchResult"
        Me.Label_SearchResult.Size = New System.Drawing.Size(420, 80)
        Me.Label_SearchResult.TabIndex = 1
        '
        'FStep2
        '
        Me.FStep2.Controls.Add(Me.Label_Select)
        Me.FStep2.Controls.Add(Me.FGridPacks)
        Me.FStep2.Location = New System.Drawing.Point(160, 10)
        Me.FStep2.Name = "FStep2"
        Me.FStep2.Size = New System.Drawing.Size(430, 295)
        Me.FStep2.TabIndex = 3
        Me.FStep2.Visible = False
        '
        'Label_Select
        '
        Me.Label_Select.AutoSize = True
        Me.Label_Select.Location = New System.Drawing.Point(5, 10)
        Me.Label_Select.Name = "Label_Select"
        Me.Label_Select.Size = New System.Drawing.Size(300, 13)
        Me.Label_Select.TabIndex = 0
        Me.Label_Select.Tag = "IMR00172"
        Me.Label_Select.Text = "_Vyberte balíčky receptů, které chcete stáhnout a importovat:"
        '
        'FGridPacks
        '
        Me.FGridPacks.AllowUserToAddRows = False
        Me.FGridPacks.AllowUserToDeleteRows = False
        Me.FGridPacks.AllowUserToResizeRows = False
        Me.FGridPacks.BackgroundColor = System.Drawing.Color.White
        Me.FGridPacks.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FGridPacks.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.PName, Me.PCheck, Me.PFile, Me.PCount, Me.PInfo})
        Me.FGridPacks.Location = New System.Drawing.Point(5, 30)
        Me.FGridPacks.MultiSelect = False
        Me.FGridPacks.Name = "FGridPacks"
        Me.FGridPacks.RowHeadersVisible = False
        Me.FGridPacks.Size = New System.Drawing.Size(420, 260)
        Me.FGridPacks.TabIndex = 1
        '
        'PName
        '
        Me.PName.HeaderText = "IMR00173"
        Me.PName.Name = "PName"
        Me.PName.ReadOnly = True
        Me.PName.Width = 120
        '
        'PCheck
        '
        Me.PCheck.HeaderText = ""
        Me.PCheck.Name = "PCheck"
        Me.PCheck.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.PCheck.Width = 20
        '
        'PFile
        '
        Me.PFile.HeaderText = ""
        Me.PFile.Name = "PFile"
        Me.PFile.ReadOnly = True
        Me.PFile.Visible = False
        '
        'PCount
        '
        Me.PCount.HeaderText = "IMR00170"
        Me.PCount.Name = "PCount"
        Me.PCount.ReadOnly = True
        Me.PCount.Width = 60
        '
        'PInfo
        '
        Me.PInfo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.PInfo.HeaderText = "IMR00174"
        Me.PInfo.Name = "PInfo"
        Me.PInfo.ReadOnly = True
        '
        'FStep3
        '
        Me.FStep3.Controls.Add(Me.Label_Confirm)
        Me.FStep3.Controls.Add(Me.Label_ConfirmCount)
        Me.FStep3.Location = New System.Drawing.Point(160, 10)
        Me.FStep3.Name = "FStep3"
        Me.FStep3.Size = New System.Drawing.Size(430, 295)
        Me.FStep3.TabIndex = 4
        Me.FStep3.Visible = False
        '
        'Label_Confirm
        '
        Me.Label_Confirm.Location = New System.Drawing.Point(5, 10)
        Me.Label_Confirm.Name = "Label_Confirm"
        Me.Label_Confirm.Size = New System.Drawing.Size(420, 60)
        Me.Label_Confirm.TabIndex = 0
        Me.Label_Confirm.Tag = "IMR00176"
        Me.Label_Confirm.Text = "_Vybrané balíčky receptů budou staženy z internetu a naimportovány do eKuchařky. Import spustíte tlačítkem Další."
        '
        'Label_ConfirmCount
        '
        Me.Label_ConfirmCount.Location = New System.Drawing.Point(5, 80)
        Me.Label_ConfirmCount.Name = "Label_ConfirmCount"
        Me.Label_ConfirmCount.Size = New System.Drawing.Size(420, 60)
        Me.Label_ConfirmCount.TabIndex = 1
        '
        'FStep4
        '
        Me.FStep4.Controls.Add(Me.Label_InfoDownloading)
        Me.FStep4.Controls.Add(Me.Label_Backbround)
        Me.FStep4.Controls.Add(Me.Label_Backbround2)
        Me.FStep4.Controls.Add(Me.ProgressBar_End)
        Me.FStep4.Controls.Add(Me.Label_End)
        Me.FStep4.Location = New System.Drawing.Point(160, 10)
        Me.FStep4.Name = "FStep4"
        Me.FStep4.Size = New System.Drawing.Size(430, 295)
        Me.FStep4.TabIndex = 5
        Me.FStep4.Visible = False
        '
        'Label_InfoDownloading
        '
        Me.Label_InfoDownloading.AutoSize = True
        Me.Label_InfoDownloading.Location = New System.Drawing.Point(5, 10)
        Me.Label_InfoDownloading.Name = "Label_InfoDownloading"
        Me.Label_InfoDownloading.Size = New System.Drawing.Size(300, 13)
        Me.Label_InfoDownloading.TabIndex = 0
        Me.Label_InfoDownloading.Tag = "IMR00177"
        Me.Label_InfoDownloading.Text = "_Probíhá stahování a import balíčků receptů, čekejte prosím..."
        Me.Label_InfoDownloading.Visible = False
        '
        'Label_Backbround
        '
        Me.Label_Backbround.AutoSize = True
        Me.Label_Backbround.Location = New System.Drawing.Point(5, 35)
        Me.Label_Backbround.Name = "Label_Backbround"
        Me.Label_Backbround.Size = New System.Drawing.Size(0, 13)
        Me.Label_Backbround.TabIndex = 1
        '
        'Label_Backbround2
        '
        Me.Label_Backbround2.AutoSize = True
        Me.Label_Backbround2.Location = New System.Drawing.Point(5, 55)
        Me.Label_Backbround2.Name = "Label_Backbround2"
        Me.Label_Backbround2.Size = New System.Drawing.Size(0, 13)
        Me.Label_Backbround2.TabIndex = 2
        '
        'ProgressBar_End
        '
        Me.ProgressBar_End.Location = New System.Drawing.Point(5, 75)
        Me.ProgressBar_End.Name = "ProgressBar_End"
        Me.ProgressBar_End.Size = New System.Drawing.Size(420, 18)
        Me.ProgressBar_End.TabIndex = 3
        '
        'Label_End
        '
        Me.Label_End.Location = New System.Drawing.Point(5, 105)
        Me.Label_End.Name = "Label_End"
        Me.Label_End.Size = New System.Drawing.Size(420, 185)
        Me.Label_End.TabIndex = 4
        '
        'Back_Button
        '
        Me.Back_Button.Enabled = False
        Me.Back_Button.Location = New System.Drawing.Point(345, 322)
        Me.Back_Button.Name = "Back_Button"
        Me.Back_Button.Size = New System.Drawing.Size(80, 23)
        Me.Back_Button.TabIndex = 6
        Me.Back_Button.Tag = "IMR00161"
        Me.Back_Button.Text = "< _Zpět"
        Me.Back_Button.UseVisualStyleBackColor = True
        '
        'Next_Button
        '
        Me.Next_Button.Location = New System.Drawing.Point(430, 322)
        Me.Next_Button.Name = "Next_Button"
        Me.Next_Button.Size = New System.Drawing.Size(80, 23)
        Me.Next_Button.TabIndex = 7
        Me.Next_Button.Tag = "IMR00162"
        Me.Next_Button.Text = "_Další >"
        Me.Next_Button.UseVisualStyleBackColor = True
        '
        'Button_Close
        '
        Me.Button_Close.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button_Close.Location = New System.Drawing.Point(515, 322)
        Me.Button_Close.Name = "Button_Close"
        Me.Button_Close.Size = New System.Drawing.Size(75, 23)
        Me.Button_Close.TabIndex = 8
        Me.Button_Close.Tag = "GLO00002"
        Me.Button_Close.Text = "_Zavřít"
        Me.Button_Close.UseVisualStyleBackColor = True
        '
        'FStepItem
        '
        Me.FStepItem.Location = New System.Drawing.Point(10, 324)
        Me.FStepItem.Name = "FStepItem"
        Me.FStepItem.Size = New System.Drawing.Size(30, 20)
        Me.FStepItem.TabIndex = 9
        Me.FStepItem.Text = "0"
        Me.FStepItem.Visible = False
        '
        'IsExternalRuning
        '
        Me.IsExternalRuning.AutoSize = True
        Me.IsExternalRuning.Location = New System.Drawing.Point(50, 327)
        Me.IsExternalRuning.Name = "IsExternalRuning"
        Me.IsExternalRuning.Size = New System.Drawing.Size(15, 14)
        Me.IsExternalRuning.TabIndex = 10
        Me.IsExternalRuning.UseVisualStyleBackColor = True
        Me.IsExternalRuning.Visible = False
        '
        'ImportWorker
        '
        '
        'Timer_Progress
        '
        Me.Timer_Progress.Interval = 200
        '
        'FImportPackageRecipes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Button_Close
        Me.ClientSize = New System.Drawing.Size(600, 355)
        Me.Controls.Add(Me.Panel_Steps)
        Me.Controls.Add(Me.FStep0)
        Me.Controls.Add(Me.FStep1)
        Me.Controls.Add(Me.FStep2)
        Me.Controls.Add(Me.FStep3)
        Me.Controls.Add(Me.FStep4)
        Me.Controls.Add(Me.Back_Button)
        Me.Controls.Add(Me.Next_Button)
        Me.Controls.Add(Me.Button_Close)
        Me.Controls.Add(Me.FStepItem)
        Me.Controls.Add(Me.IsExternalRuning)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FImportPackageRecipes"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "IMR00160"
        Me.Text = "_Import balíčků receptů"
        Me.Panel_Steps.ResumeLayout(False)
        Me.Panel_Steps.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FStep0.ResumeLayout(False)
        Me.FStep1.ResumeLayout(False)
        Me.FStep1.PerformLayout()
        Me.FStep2.ResumeLayout(False)
        Me.FStep2.PerformLayout()
        CType(Me.FGridPacks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FStep3.ResumeLayout(False)
        Me.FStep4.ResumeLayout(False)
        Me.FStep4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel_Steps As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Step1 As System.Windows.Forms.Label
    Friend WithEvents Label_Step2 As System.Windows.Forms.Label
    Friend WithEvents Label_Step3 As System.Windows.Forms.Label
    Friend WithEvents Label_Step4 As System.Windows.Forms.Label
    Friend WithEvents FStep0 As System.Windows.Forms.Panel
    Friend WithEvents Label_Intro As System.Windows.Forms.Label
    Friend WithEvents FStep1 As System.Windows.Forms.Panel
    Friend WithEvents Label_Searching As System.Windows.Forms.Label
    Friend WithEvents Label_SearchResult As System.Windows.Forms.Label
    Friend WithEvents FStep2 As System.Windows.Forms.Panel
    Friend WithEvents Label_Select As System.Windows.Forms.Label
    Friend WithEvents FGridPacks As System.Windows.Forms.DataGridView
    Friend WithEvents PName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCheck As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents PFile As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PInfo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FStep3 As System.Windows.Forms.Panel
    Friend WithEvents Label_Confirm As System.Windows.Forms.Label
    Friend WithEvents Label_ConfirmCount As System.Windows.Forms.Label
    Friend WithEvents FStep4 As System.Windows.Forms.Panel
    Friend WithEvents Label_InfoDownloading As System.Windows.Forms.Label
    Friend WithEvents Label_Backbround As System.Windows.Forms.Label
    Friend WithEvents Label_Backbround2 As System.Windows.Forms.Label
    Friend WithEvents ProgressBar_End As System.Windows.Forms.ProgressBar
    Friend WithEvents Label_End As System.Windows.Forms.Label
    Friend WithEvents Back_Button As System.Windows.Forms.Button
    Friend WithEvents Next_Button As System.Windows.Forms.Button
    Friend WithEvents Button_Close As System.Windows.Forms.Button
    Friend WithEvents FStepItem As System.Windows.Forms.TextBox
    Friend WithEvents IsExternalRuning As System.Windows.Forms.CheckBox
    Friend WithEvents ImportWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents Timer_Progress As System.Windows.Forms.Timer
End Class

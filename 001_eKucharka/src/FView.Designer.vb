<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FView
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FView))
        Me.FHtml = New System.Windows.Forms.WebBrowser()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ButtonTool_ConvertBody = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Convert = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Normal = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Large = New System.Windows.Forms.PictureBox()
        Me.ButtonTool_Close = New System.Windows.Forms.PictureBox()
        Me.Text_ID = New System.Windows.Forms.TextBox()
        Me.ButtonTool_Minutka = New System.Windows.Forms.PictureBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel1.SuspendLayout()
        CType(Me.ButtonTool_ConvertBody, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonTool_Convert, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonTool_Normal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonTool_Large, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonTool_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ButtonTool_Minutka, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FHtml
        '
        Me.FHtml.Location = New System.Drawing.Point(0, 42)
        Me.FHtml.MinimumSize = New System.Drawing.Size(20, 20)
        Me.FHtml.Name = "FHtml"
        Me.FHtml.Size = New System.Drawing.Size(896, 651)
        Me.FHtml.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Button1.Location = New System.Drawing.Point(744, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(0, 0)
        Me.Button1.TabIndex = 7
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.ButtonTool_ConvertBody)
        Me.Panel1.Controls.Add(Me.ButtonTool_Convert)
        Me.Panel1.Controls.Add(Me.ButtonTool_Normal)
        Me.Panel1.Controls.Add(Me.ButtonTool_Large)
        Me.Panel1.Controls.Add(Me.ButtonTool_Close)
        Me.Panel1.Controls.Add(Me.Text_ID)
        Me.Panel1.Controls.Add(Me.ButtonTool_Minutka)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(896, 36)
        Me.Panel1.TabIndex = 8
        '
        'ButtonTool_ConvertBody
        '
        Me.ButtonTool_ConvertBody.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_ConvertBody.Image = CType(resources.GetObject("ButtonTool_ConvertBody.Image"), System.Drawing.Image)
        Me.ButtonTool_ConvertBody.Location = New System.Drawing.Point(82, 5)
        Me.ButtonTool_ConvertBody.Name = "ButtonTool_ConvertBody"
        Me.ButtonTool_ConvertBody.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_ConvertBody.TabIndex = 29
        Me.ButtonTool_ConvertBody.TabStop = False
        '
        'ButtonTool_Convert
        '
        Me.ButtonTool_Convert.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Convert.Image = CType(resources.GetObject("ButtonTool_Convert.Image"), System.Drawing.Image)
        Me.ButtonTool_Convert.Location = New System.Drawing.Point(113, 5)
        Me.ButtonTool_Convert.Name = "ButtonTool_Convert"
        Me.ButtonTool_Convert.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Convert.TabIndex = 26
        Me.ButtonTool_Convert.TabStop = False
        '
        'ButtonTool_Normal
        '
        Me.ButtonTool_Normal.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Normal.Image = CType(resources.GetObject("ButtonTool_Normal.Image"), System.Drawing.Image)
        Me.ButtonTool_Normal.Location = New System.Drawing.Point(39, 5)
        Me.ButtonTool_Normal.Name = "ButtonTool_Normal"
        Me.ButtonTool_Normal.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Normal.TabIndex = 25
        Me.ButtonTool_Normal.TabStop = False
        '
        'ButtonTool_Large
        '
        Me.ButtonTool_Large.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Large.Image = CType(resources.GetObject("ButtonTool_Large.Image"), System.Drawing.Image)
        Me.ButtonTool_Large.Location = New System.Drawing.Point(8, 5)
        Me.ButtonTool_Large.Name = "ButtonTool_Large"
        Me.ButtonTool_Large.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Large.TabIndex = 24
        Me.ButtonTool_Large.TabStop = False
        '
        'ButtonTool_Close
        '
        Me.ButtonTool_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Close.Image = CType(resources.GetObject("ButtonTool_Close.Image"), System.Drawing.Image)
        Me.ButtonTool_Close.Location = New System.Drawing.Point(859, 5)
        Me.ButtonTool_Close.Name = "ButtonTool_Close"
        Me.ButtonTool_Close.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Close.TabIndex = 23
        Me.ButtonTool_Close.TabStop = False
        '
        'Text_ID
        '
        Me.Text_ID.Location = New System.Drawing.Point(196, 10)
        Me.Text_ID.Name = "Text_ID"
        Me.Text_ID.Size = New System.Drawing.Size(60, 20)
        Me.Text_ID.TabIndex = 22
        Me.Text_ID.Visible = False
        '
        'ButtonTool_Minutka
        '
        Me.ButtonTool_Minutka.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ButtonTool_Minutka.Image = CType(resources.GetObject("ButtonTool_Minutka.Image"), System.Drawing.Image)
        Me.ButtonTool_Minutka.Location = New System.Drawing.Point(144, 5)
        Me.ButtonTool_Minutka.Name = "ButtonTool_Minutka"
        Me.ButtonTool_Minutka.Size = New System.Drawing.Size(25, 25)
        Me.ButtonTool_Minutka.TabIndex = 18
        Me.ButtonTool_Minutka.TabStop = False
        '
        'FView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Button1
        Me.ClientSize = New System.Drawing.Size(896, 692)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.FHtml)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FView"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "_"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.ButtonTool_ConvertBody, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonTool_Convert, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonTool_Normal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonTool_Large, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonTool_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ButtonTool_Minutka, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FHtml As System.Windows.Forms.WebBrowser
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ButtonTool_Minutka As System.Windows.Forms.PictureBox
    Friend WithEvents Text_ID As System.Windows.Forms.TextBox
    Friend WithEvents ButtonTool_Close As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Large As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Normal As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonTool_Convert As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_ConvertBody As System.Windows.Forms.PictureBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FWebForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FWebForm))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label_Title = New System.Windows.Forms.Label
        Me.WeBrowserFRM = New System.Windows.Forms.WebBrowser
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.Label_Title)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(683, 42)
        Me.Panel1.TabIndex = 0
        '
        'Label_Title
        '
        Me.Label_Title.AutoSize = True
        Me.Label_Title.BackColor = System.Drawing.Color.Transparent
        Me.Label_Title.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.24!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label_Title.Location = New System.Drawing.Point(12, 9)
        Me.Label_Title.Name = "Label_Title"
        Me.Label_Title.Size = New System.Drawing.Size(265, 20)
        Me.Label_Title.TabIndex = 1
        Me.Label_Title.Tag = "ACT00031"
        Me.Label_Title.Text = "_Žádost o změnu aktivačního čísla"
        '
        'WeBrowserFRM
        '
        Me.WeBrowserFRM.AllowWebBrowserDrop = False
        Me.WeBrowserFRM.Location = New System.Drawing.Point(2, 44)
        Me.WeBrowserFRM.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WeBrowserFRM.Name = "WeBrowserFRM"
        Me.WeBrowserFRM.ScrollBarsEnabled = False
        Me.WeBrowserFRM.Size = New System.Drawing.Size(681, 516)
        Me.WeBrowserFRM.TabIndex = 1
        '
        'FWebForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(682, 558)
        Me.Controls.Add(Me.WeBrowserFRM)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FWebForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents WeBrowserFRM As System.Windows.Forms.WebBrowser
    Friend WithEvents Label_Title As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FPrint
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
        Me.WebBrowser = New System.Windows.Forms.WebBrowser
        Me.Print_Button = New System.Windows.Forms.Button
        Me.Preview_Button = New System.Windows.Forms.Button
        Me.Close_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'WebBrowser
        '
        Me.WebBrowser.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WebBrowser.Location = New System.Drawing.Point(12, 12)
        Me.WebBrowser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser.Name = "WebBrowser"
        Me.WebBrowser.Size = New System.Drawing.Size(660, 470)
        Me.WebBrowser.TabIndex = 0
        '
        'Print_Button
        '
        Me.Print_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Print_Button.Location = New System.Drawing.Point(386, 491)
        Me.Print_Button.Name = "Print_Button"
        Me.Print_Button.Size = New System.Drawing.Size(90, 23)
        Me.Print_Button.TabIndex = 1
        Me.Print_Button.Tag = "GLO00023"
        Me.Print_Button.Text = "_Vytisknout..."
        Me.Print_Button.UseVisualStyleBackColor = True
        '
        'Preview_Button
        '
        Me.Preview_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Preview_Button.Location = New System.Drawing.Point(482, 491)
        Me.Preview_Button.Name = "Preview_Button"
        Me.Preview_Button.Size = New System.Drawing.Size(90, 23)
        Me.Preview_Button.TabIndex = 2
        Me.Preview_Button.Tag = "EDR00067"
        Me.Preview_Button.Text = "_Náhled..."
        Me.Preview_Button.UseVisualStyleBackColor = True
        '
        'Close_Button
        '
        Me.Close_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.Location = New System.Drawing.Point(582, 491)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(90, 23)
        Me.Close_Button.TabIndex = 3
        Me.Close_Button.Tag = "GLO00002"
        Me.Close_Button.Text = "_Zavřít"
        Me.Close_Button.UseVisualStyleBackColor = True
        '
        'FPrint
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(684, 526)
        Me.Controls.Add(Me.Close_Button)
        Me.Controls.Add(Me.Preview_Button)
        Me.Controls.Add(Me.Print_Button)
        Me.Controls.Add(Me.WebBrowser)
        Me.MinimizeBox = False
        Me.Name = "FPrint"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "GLO00023"
        Me.Text = "_Vytisknout"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents WebBrowser As System.Windows.Forms.WebBrowser
    Friend WithEvents Print_Button As System.Windows.Forms.Button
    Friend WithEvents Preview_Button As System.Windows.Forms.Button
    Friend WithEvents Close_Button As System.Windows.Forms.Button
End Class

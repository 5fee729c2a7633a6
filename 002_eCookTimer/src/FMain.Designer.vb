Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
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
        Me.components = New System.ComponentModel.Container
        Me.Label_Cas = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Num_Minuty = New System.Windows.Forms.NumericUpDown
        Me.Label2 = New System.Windows.Forms.Label
        Me.Num_Sekundy = New System.Windows.Forms.NumericUpDown
        Me.Button_Start = New System.Windows.Forms.Button
        Me.Button_Nastaveni = New System.Windows.Forms.Button
        Me.Timer_Odpocet = New System.Windows.Forms.Timer(Me.components)
        CType(Me.Num_Minuty, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Num_Sekundy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label_Cas
        '
        Me.Label_Cas.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label_Cas.Location = New System.Drawing.Point(12, 9)
        Me.Label_Cas.Name = "Label_Cas"
        Me.Label_Cas.Size = New System.Drawing.Size(260, 60)
        Me.Label_Cas.TabIndex = 0
        Me.Label_Cas.Text = "00:00"
        Me.Label_Cas.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Minuty:"
        '
        'Num_Minuty
        '
        Me.Num_Minuty.Location = New System.Drawing.Point(70, 82)
        Me.Num_Minuty.Maximum = New Decimal(New Integer() {99, 0, 0, 0})
        Me.Num_Minuty.Name = "Num_Minuty"
        Me.Num_Minuty.Size = New System.Drawing.Size(50, 20)
        Me.Num_Minuty.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(148, 84)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Sekundy:"
        '
        'Num_Sekundy
        '
        Me.Num_Sekundy.Location = New System.Drawing.Point(222, 82)
        Me.Num_Sekundy.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.Num_Sekundy.Name = "Num_Sekundy"
        Me.Num_Sekundy.Size = New System.Drawing.Size(50, 20)
        Me.Num_Sekundy.TabIndex = 4
        '
        'Button_Start
        '
        Me.Button_Start.Location = New System.Drawing.Point(195, 122)
        Me.Button_Start.Name = "Button_Start"
        Me.Button_Start.Size = New System.Drawing.Size(77, 24)
        Me.Button_Start.TabIndex = 5
        Me.Button_Start.Text = "&Start"
        Me.Button_Start.UseVisualStyleBackColor = True
        '
        'Button_Nastaveni
        '
        Me.Button_Nastaveni.Location = New System.Drawing.Point(12, 122)
        Me.Button_Nastaveni.Name = "Button_Nastaveni"
        Me.Button_Nastaveni.Size = New System.Drawing.Size(88, 24)
        Me.Button_Nastaveni.TabIndex = 6
        Me.Button_Nastaveni.Text = "&Nastavení..."
        Me.Button_Nastaveni.UseVisualStyleBackColor = True
        '
        'Timer_Odpocet
        '
        Me.Timer_Odpocet.Interval = 1000
        '
        'FMain
        '
        Me.AcceptButton = Me.Button_Start
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(284, 158)
        Me.Controls.Add(Me.Button_Nastaveni)
        Me.Controls.Add(Me.Button_Start)
        Me.Controls.Add(Me.Num_Sekundy)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Num_Minuty)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Cas)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "FMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Minutky"
        CType(Me.Num_Minuty, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Num_Sekundy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label_Cas As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Num_Minuty As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Num_Sekundy As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button_Start As System.Windows.Forms.Button
    Friend WithEvents Button_Nastaveni As System.Windows.Forms.Button
    Friend WithEvents Timer_Odpocet As System.Windows.Forms.Timer
End Class

Partial Class FMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents ButtonTool_New As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Discussion As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Export As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Up As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Center As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Down As System.Windows.Forms.PictureBox
    Friend WithEvents Pict_ToolMain1 As System.Windows.Forms.ImageList
    Friend WithEvents Pict_ToolMain2 As System.Windows.Forms.ImageList
    Friend WithEvents Pict_MainMenu As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox12 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox13 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox14 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents FCIsPicture As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents FSGridStyle As System.Windows.Forms.ComboBox
    Friend WithEvents FFTools As System.Windows.Forms.WebBrowser
    Friend WithEvents PřidatDoNákupníhoLístkuToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PřidatDoKalendářeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VytisknoutToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonTool_Minutka As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox15 As System.Windows.Forms.PictureBox
    Friend WithEvents Pict_Web As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox16 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox17 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox18 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox19 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox21 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox20 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox22 As System.Windows.Forms.PictureBox
    Friend WithEvents FMenuFavourite As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GroupBox_ImportHtml As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
End Class

Partial Class FMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents FmPicture As System.Windows.Forms.PictureBox
    Friend WithEvents FMenuGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents FMGEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGError As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FMGFavourite As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FMGOznacVse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGOdznacVse As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGInverze As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents FHtmW As System.Windows.Forms.WebBrowser
    Friend WithEvents FMWAdres As System.Windows.Forms.ComboBox
    Friend WithEvents FMenuIcons As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FMGRating5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTHledejSubCategory As System.Windows.Forms.ComboBox
    Friend WithEvents FCZakSuroviny As System.Windows.Forms.CheckBox
    Friend WithEvents FBZakSurNastaveni As System.Windows.Forms.LinkLabel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents FCSelf As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents FQuickSearch As System.Windows.Forms.TextBox
    Friend WithEvents ToolPanel As System.Windows.Forms.Panel
    Friend WithEvents ButtonTool_Import As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Print As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Bin As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_FullView As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Delete As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Edits As System.Windows.Forms.PictureBox
    Friend WithEvents ButtonTool_Edit As System.Windows.Forms.PictureBox
End Class

' Declares the controls and components of the main window as Friend fields of the partial form
' class FMain: picture boxes, split containers, tab pages, two web browsers, a tree view, search
' and filter inputs, toolstrip buttons, a data grid with table styles, and image lists. Every
' field is declared WithEvents, so any method of the class can subscribe to that control's events
' through a Handles clause. Assigning a new instance to such a field moves those subscriptions to
' the new object. Each field is Nothing until it is assigned, so no control may be used before the
' form's initialization creates it.
Imports System
Imports Microsoft.Win32
Imports System.drawing
Imports System.Windows.Forms
Imports System.Management
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Drawing.Printing
Imports System.Drawing.Bitmap
Imports fb = FirebirdSql.Data.FirebirdClient


Partial Public Class FMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' The eight PictureBox fields are separate controls, so each keeps its own image and size
    ''' mode.
    ''' </summary>
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A SplitContainer holds two panels divided by a movable splitter; FSplitV and FSplitH are
    ''' distinct containers, so their splitter positions are set independently.
    ''' </summary>
    Friend WithEvents FSplitV As System.Windows.Forms.SplitContainer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    ''' <summary>
    ''' Only one TabPage of a TabControl is shown at a time, and the controls on hidden pages still
    ''' exist and keep their state.
    ''' </summary>
    Friend WithEvents FTabsMain As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents FSplitH As System.Windows.Forms.SplitContainer
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' FHtml and FHtmlHelp are separate WebBrowser instances, so each keeps its own loaded document
    ''' and back/forward history.
    ''' </summary>
    Friend WithEvents FHtml As System.Windows.Forms.WebBrowser
    Friend WithEvents PrintToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CutToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents FRamStrom As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A TreeView can show per-node icons only when an ImageList is assigned to its ImageList
    ''' property.
    ''' </summary>
    Friend WithEvents FStrom As System.Windows.Forms.TreeView
    Friend WithEvents FRamHledani As System.Windows.Forms.GroupBox
    Friend WithEvents FBPokrocileHledani As System.Windows.Forms.LinkLabel
    Friend WithEvents FBHledej As System.Windows.Forms.Button
    Friend WithEvents FTHledejText As System.Windows.Forms.TextBox
    Friend WithEvents FRamZobrazit As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FCCheck As System.Windows.Forms.CheckBox
    Friend WithEvents FCIsBio As System.Windows.Forms.CheckBox
    Friend WithEvents FCVerifing As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A single ToolTip component serves any number of controls, and each control gets its own text
    ''' through SetToolTip.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' An ErrorProvider shows an icon beside a control after SetError gives it a message, and the
    ''' icon stays until it is cleared.
    ''' </summary>
    Friend WithEvents FError As System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' A DataGrid applies a DataGridTableStyle only when the style's MappingName matches the source
    ''' being shown, so several styles can be registered and each one takes effect only for its own
    ''' source.
    ''' </summary>
    Friend WithEvents DataGrid1 As System.Windows.Forms.DataGrid
    Friend WithEvents DataGridTableStyle1 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle2 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents DataGridTableStyle3 As System.Windows.Forms.DataGridTableStyle
    Friend WithEvents FImageTree As System.Windows.Forms.ImageList
    Friend WithEvents FImageFavourite As System.Windows.Forms.ImageList
    Friend WithEvents FImageGrid As System.Windows.Forms.ImageList
    Friend WithEvents FWWWBack As System.Windows.Forms.ToolStripButton
    Friend WithEvents FWWWNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents FWWWRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents FWWWEkucharka As System.Windows.Forms.ToolStripButton
    Friend WithEvents FWWWRun As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ToolStripComboBox offers both free typed text and a drop-down item list.
    ''' </summary>
    Friend WithEvents FWWWText As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents FTInfo As System.Windows.Forms.Label
    Friend WithEvents PanelV As System.Windows.Forms.Panel
    Friend WithEvents PanelH As System.Windows.Forms.Panel
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents FTInfo2 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents FHtmlHelp As System.Windows.Forms.WebBrowser
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox

#End Region


End Class

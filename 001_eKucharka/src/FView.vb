' Shows a recipe as HTML in a WebBrowser, with toolbar buttons for a timer, text size, converting
' the units of selected words and converting the whole recipe. Text size changes and whole-recipe
' conversion both rebuild the page through RefreshView, which regenerates the preview HTML for the
' recipe ID in Text_ID. Each toolbar button shows one image from FMain's Pict_ToolMain2 list on
' mouse leave and the next index on hover, for example 20 and 21 for the timer.
Imports System.Windows.Forms.HtmlDocument
Public Class FView

    Private Sub FView_DoubleClick(sender As Object, e As System.EventArgs) Handles Me.DoubleClick
        MsgBox("")
    End Sub

    Private Sub FView_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' Localization runs only while the title still holds the "_" placeholder; the next line
        ' replaces the title, so a later Load of the same instance skips it.
        If Me.Text = "_" Then : Functions.LokalForm(Me) : End If

        Me.Text = CashRecipeHtml.Name

        ToolTip.SetToolTip(ButtonTool_Minutka, Lng("MAI00170")) 'minutka
        ToolTip.SetToolTip(ButtonTool_Close, Lng("VIR00002")) 'zavrit

        ToolTip.SetToolTip(ButtonTool_Large, Lng("VIR00003")) 'zvetsit
        ToolTip.SetToolTip(ButtonTool_Normal, Lng("VIR00004")) 'zmensit

        ToolTip.SetToolTip(ButtonTool_Convert, Lng("MAI00194")) 'prevest jednotku
        ToolTip.SetToolTip(ButtonTool_ConvertBody, Lng("MAI00187")) 'prevest cely recept

        ' Maximizing here raises Resize, which sizes the browser before the first paint.
        Me.WindowState = FormWindowState.Maximized
        Me.FHtml.Focus()
    End Sub

    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub FView_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' The browser fills the form minus fixed margins, and the close button keeps a 43 px
        ' offset from the right edge; an 800x600 form gives a 794x526 browser and a button Left of
        ' 757.
        FHtml.Width = Me.Width - 6
        FHtml.Height = Me.Height - 74

        ButtonTool_Close.Left = Me.Width - 43
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub FHtml_DocumentCompleted(sender As System.Object, e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles FHtml.DocumentCompleted


    End Sub


    Private Sub ButtonTool_Minutka_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Minutka.Click
        mRunFile("eCookTimer.exe")
    End Sub

    Public Sub RefreshView()
        If LCase(Microsoft.VisualBasic.Left(FHtml.Url?.ToString, 7)) <> "http://" Then
            ' The preview is built for slot 2 first and only then read back from PreviewHtml(2),
            ' so these two calls must keep this order.
            RecipePreviewHtm(Text_ID.Text, 2)
            FHtml.DocumentText = PreviewHtml(2)
        End If
    End Sub

    Private Sub ButtonTool_Minutka_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Minutka.MouseEnter
        ButtonTool_Minutka.Image = FMain.Pict_ToolMain2.Images(21)
    End Sub

    Private Sub ButtonTool_Minutka_MouseLeave(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Minutka.MouseLeave
        ButtonTool_Minutka.Image = FMain.Pict_ToolMain2.Images(20)
    End Sub

    Private Sub ButtonTool_Close_Click(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Close.Click
        Me.Close()
    End Sub

    Private Sub ButtonTool_Close_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Close.MouseEnter
        ButtonTool_Close.Image = FMain.Pict_ToolMain2.Images(25)
    End Sub

    Private Sub ButtonTool_Close_MouseLeave(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Close.MouseLeave
        ButtonTool_Close.Image = FMain.Pict_ToolMain2.Images(24)

    End Sub

    Private Sub Panel1_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub ButtonTool_Large_Click(sender As Object, e As EventArgs) Handles ButtonTool_Large.Click
        ' The size stays within 1 to 10 and moves one step per click; at 10 a click changes
        ' nothing and skips the refresh.
        If App.TemplateMasterSize < 10 Then
            App.TemplateMasterSize += 1
            RefreshView()
        End If
    End Sub

    Private Sub ButtonTool_Normal_Click(sender As Object, e As EventArgs) Handles ButtonTool_Normal.Click
        If App.TemplateMasterSize > 1 Then
            App.TemplateMasterSize -= 1
            RefreshView()
        End If
    End Sub

    Private Sub ButtonTool_Large_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Large.MouseEnter
        ButtonTool_Large.Image = FMain.Pict_ToolMain2.Images(27)
    End Sub

    Private Sub ButtonTool_Large_MouseLeave(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Large.MouseLeave
        ButtonTool_Large.Image = FMain.Pict_ToolMain2.Images(26)
    End Sub

    Private Sub ButtonTool_Normal_MouseEnter(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Normal.MouseEnter
        ButtonTool_Normal.Image = FMain.Pict_ToolMain2.Images(29)
    End Sub

    Private Sub ButtonTool_Normal_MouseLeave(sender As System.Object, e As System.EventArgs) Handles ButtonTool_Normal.MouseLeave
        ButtonTool_Normal.Image = FMain.Pict_ToolMain2.Images(28)
    End Sub

    Private Sub ButtonTool_Convert_Click(sender As Object, e As EventArgs) Handles ButtonTool_Convert.Click
        ConvertUnitFrom(FHtml)
    End Sub

    ''' <summary>
    ''' The unit converter on the words selected in a recipe page; FMain's preview uses it too.
    ''' </summary>
    Friend Shared Sub ConvertUnitFrom(ByVal mHtml As WebBrowser)
        With mHtml.Document
            'copy body for replace procent sign
            Dim ret As Object

            'vymazat clipboard
            Clipboard.Clear()


            ' The browser's own copy command puts the current selection on the clipboard, which is
            ' the only way the selected words are read here.
            Call .ExecCommand("copy", False, ret)

            Dim ll As String() = Split(Clipboard.GetText, " ")

            Dim i As Integer
            Dim find As String
            With FConvertUnit

                ' The unit choice from an earlier call is reset so a selection without a known
                ' unit leaves it empty.
                .FTUnit.SelectedIndex = -1
                For i = 0 To UBound(ll)
                    ' A numeric word becomes the quantity, and any other word the unit lookup
                    ' recognizes becomes both the unit and the remembered starting unit; later
                    ' words overwrite earlier ones, so "250 g flour" gives quantity 250 and, if
                    ' "g" is recognized, unit "g".
                    If IsNumeric(ll(i)) = True Then
                        .FTQuantity.Text = ll(i)
                    Else
                        find = IsUnitConvert(ll(i))
                        If find <> "" Then
                            .FTUnit.Text = find
                            'pamatovat si puvodni
                            .FTUnit_initialize.Text = find
                        End If
                    End If
                    ' Only the first three words are examined; the loop leaves after index 2.
                    If i > 1 Then Exit For
                Next
                .ShowDialog()
            End With

        End With
    End Sub

    Private Sub ButtonTool_Convert_MouseEnter(sender As Object, e As EventArgs) Handles ButtonTool_Convert.MouseEnter
        ButtonTool_Convert.Image = FMain.Pict_ToolMain2.Images(31)
    End Sub

    Private Sub ButtonTool_Convert_MouseLeave(sender As Object, e As EventArgs) Handles ButtonTool_Convert.MouseLeave
        ButtonTool_Convert.Image = FMain.Pict_ToolMain2.Images(30)

    End Sub

    Private Sub ButtonTool_ConvertBody_Click(sender As Object, e As EventArgs) Handles ButtonTool_ConvertBody.Click
        ' The dialog is modal, so the refresh runs only after it closes and shows the converted
        ' recipe.
        FConvertRecipe.ShowDialog()
        RefreshView()
    End Sub

    Private Sub ButtonTool_ConvertBody_MouseEnter(sender As Object, e As EventArgs) Handles ButtonTool_ConvertBody.MouseEnter
        ButtonTool_ConvertBody.Image = FMain.Pict_ToolMain2.Images(34)
    End Sub

    Private Sub ButtonTool_ConvertBody_MouseLeave(sender As Object, e As EventArgs) Handles ButtonTool_ConvertBody.MouseLeave
        ButtonTool_ConvertBody.Image = FMain.Pict_ToolMain2.Images(33)
    End Sub
End Class

' Handles the main window's toolbar, side menu and quick search. A timer tick that acts only once
' runs the online checks for recipe packages and program updates after startup. It stores the
' outcome in FTInfo.Tag, which ClickInfo later reads to pick an action. Links in the FFTools page
' that use the custom prefix are turned into dialog calls instead of page loads. The preview
' buttons move the FSplitH splitter and show the grid's selected recipe in FHtml. Hover handlers
' swap pairs of image list entries, normal and highlighted, on each button.
Imports System.Web.HttpUtility
Imports System.Drawing.Printing

Partial Public Class FMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' CheckedUpdates is set before any work and never cleared here, so the checks, calendar
    ''' reminders and AutoActivate run on the first tick only.
    ''' </summary>
    Private Sub FTUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUpdate.Tick

        ' RecipeRID and RecipeCount go to mCheckPackRecipes and are then printed in the status
        ' text, so the text shows whatever values that call leaves in them.
        Dim RecipeRID As Integer


        If Not CheckedUpdates Then

            FTUpdate.Enabled = False
            CheckedUpdates = True

            Dim RecipeCount As Integer = 0

            ' Offline, the indicators are left untouched and only the calendar and activation
            ' steps below run.
            If App.OnlineRunning Then

                ' Both icons and the label are hidden first, so they reappear only when one of the
                ' checks below reports something.
                PictureBox9.Visible = False
                PictureBox10.Visible = False
                FTInfo.Visible = False

                ' This grid is only an argument for mCheckPackRecipes and is never placed on the
                ' form.
                Dim aa As New DataGridView 'dataGridView
                aa.Rows.Clear()

                Dim nInner As Boolean = mCheckPackRecipes(RecipeCount, RecipeRID, aa, False)
                If nInner Then
                    PictureBox10.Visible = True
                    FTInfo.Visible = True
                    ' The tag is what ClickInfo switches on when the label or PictureBox10 is
                    ' clicked.
                    FTInfo.Tag = "STATUS=NewRecipe"
                    ' A count of 0 or 1 gives the short message with only the recipe ID. A count
                    ' of 5 with ID 120 gives the plural form ending in ": 5 - …: 120).".
                    If RecipeCount < 2 Then
                        FTInfo.Text = Lng("MAI00150") & " (" & LCase(Lng("MAI00198")) & ": " & RecipeRID & ")."
                        ToolTip.SetToolTip(FTInfo, Lng("MAI00154"))
                        ToolTip.SetToolTip(PictureBox10, Lng("MAI00154"))
                    Else
                        FTInfo.Text = Lng("MAI00149") & " (" & LCase(Lng("MAI00151")) & ": " & RecipeCount & " - " & LCase(Lng("MAI00198")) & ": " & RecipeRID & ")."
                        ToolTip.SetToolTip(FTInfo, Lng("MAI00153"))
                        ToolTip.SetToolTip(PictureBox10, Lng("MAI00153"))
                    End If
                End If

                Dim ss As String
                aa.Rows.Clear()
                ss = ""
                ' The update check runs second and overwrites the tag, tooltips and text. If both
                ' checks succeed, the label offers the update and the recipe notice is lost.
                nInner = mCheckUpdate(ss)
                If nInner Then
                    PictureBox10.Visible = True
                    PictureBox9.Visible = True
                    FTInfo.Visible = True
                    FTInfo.Tag = "STATUS=NewUpdate"
                    ToolTip.SetToolTip(FTInfo, Lng("MAI00152"))
                    ToolTip.SetToolTip(PictureBox10, Lng("MAI00152"))
                    ' The text shows the version found in ss followed by the running Major.Minor,
                    ' for example "v.2.4 (… 2.3).".
                    FTInfo.Text = Lng("MAI00147") & " v." & ss & " (" & LCase(Lng("MAI00148")) & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & ")."
                End If

            End If

            ' Runs whether or not the application is online.
            CallendarTry()
            ShowCallendarReminder()

            AutoActivate(False)

        End If

        ' The huge interval plus Stop turns the timer into a single shot. Even if re-enabled, a
        ' later tick would skip the block above because CheckedUpdates stays True.
        FTUpdate.Interval = 999999999
        FTUpdate.Enabled = False
        FTUpdate.Stop()
    End Sub

    Private Sub FTInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTInfo.Click
        ClickInfo()
    End Sub

    ''' <summary>
    ''' Tag holds an Object compared against strings. A tag of Nothing or any other text matches no
    ''' case, and the click does nothing.
    ''' </summary>
    Private Sub ClickInfo()

        Select Case FTInfo.Tag
            ' Opens the program page in the embedded browser and switches to tab 1, where that
            ' browser is shown.
            Case "STATUS=NewUpdate"
                FHtmW.Navigate("http://www.cookbook.example/app")
                FTabsMain.SelectedIndex = 1
            Case "STATUS=NewRecipe"
                ' Opened modally, so the main form waits until the import dialog closes.
                FImportPackageRecipes.ShowDialog()
        End Select
    End Sub

    Private Sub PictureBox10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox10.Click
        ClickInfo()
    End Sub

    Private Sub FHtmW_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles FHtmW.DocumentCompleted
        FHtmW.Focus()
        ' The loading picture stays visible until the embedded browser finishes a document.
        Picture_Loading.Visible = False
    End Sub

    Private Sub FGrid_RowDividerHeightChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles FGrid.RowDividerHeightChanged

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        MsgBox(Len(GenerCislo() & CStr(Year(Now())) & DoplnZnak(CStr(Month(Now())), "0", 2) & DoplnZnak(CStr(Microsoft.VisualBasic.DateAndTime.Day(Now())), "0", 2)))
        MsgBox(GetMAC() & GenerCislo() & CStr(Year(Now())) & DoplnZnak(CStr(Month(Now())), "0", 2) & DoplnZnak(CStr(Microsoft.VisualBasic.DateAndTime.Day(Now())), "0", 2))
    End Sub

    ''' <summary>
    ''' Stores the check box state in App.OmezeniSelf, then calls NodeSelect so the recipe list is
    ''' rebuilt with the new setting.
    ''' </summary>
    Private Sub FCSelf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FCSelf.CheckedChanged
        If FCSelf.CheckState = CheckState.Checked Then
            App.OmezeniSelf = True
        Else
            App.OmezeniSelf = False
        End If
        NodeSelect(True, False)
    End Sub

    ''' <summary>
    ''' Rebuilds preview template 0 with OtherPreviewHtm and loads the result into the tools
    ''' browser. Label3_Click does the same, so the icon and its caption behave alike.
    ''' </summary>
    Private Sub PictureBox11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.Click
        FFTools.Visible = True
        GroupBox_ImportHtml.Visible = False
        OtherPreviewHtm(0)
        FFTools.DocumentText = OtherTemplatePreviewHtml(0)

    End Sub

    Private Sub FFTools_CausesValidationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        MsgBox("")
    End Sub

    Private Sub FFTools_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)

    End Sub

    Private Sub FFTools_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs) Handles FFTools.Navigating

        ' The prefix is exactly 14 characters, the scheme name plus the colon. Navigation to such
        ' a link is cancelled, so the page stays loaded and only the command runs.
        If Strings.Left(e.Url.AbsoluteUri, 14) = "ekucharkasite:" Then
            e.Cancel = True

            ' The rest of the URI is lowercased and used as the command. For example,
            ' "ekucharkasite:OpenBMI" becomes "openbmi" and opens FBMI. A command matching no
            ' branch is dropped silently.
            Dim s As String = LCase(Strings.Right(e.Url.AbsoluteUri, Len(e.Url.AbsoluteUri) - 14))

            If s = "opensettings" Then

                FSettings.ShowDialog()

            ElseIf s = "openimportrecipepackages" Then

                FImportPackageRecipes.ShowDialog()

            ElseIf s = "openstatistic" Then

                ' Statistics replace the tools page in place: template 1 is built, filled by
                ' eTemplateStatistic, kept in PreviewHtml(1) and displayed.
                OtherPreviewHtm(1)
                PreviewHtml(1) = eTemplateStatistic(OtherTemplatePreviewHtml(1))
                FFTools.DocumentText = PreviewHtml(1)

            ElseIf s = "openbmi" Then

                FBMI.ShowDialog()

            ElseIf s = "openalcoholtest" Then

                FAlcoholTest.ShowDialog()

            ElseIf s = "openshoppinglist" Then

                FShoppingList.ShowDialog()

            ElseIf s = "" Then

                ' An empty command opens the program's web page in the system's default browser
                ' instead of the embedded one.
                Process.Start("http://www.cookbook.example/app")

            ElseIf s = "openecka" Then

                FEcka.ShowDialog()


            End If

        End If

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.Click

        ' Returns to the recipe list on tab 0. The list is reloaded only when the grid is empty
        ' and App.ShowAllRecipes is set, so an existing filtered list is kept.
        FFTools.Visible = False
        GroupBox_ImportHtml.Visible = False
        FTabsMain.SelectedIndex = 0
        If (FGrid.RowCount = 0 And App.ShowAllRecipes) Then
            NodeSelect(True, False)
        End If

    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click

        GroupBox_ImportHtml.Visible = False
        FFTools.Visible = True
        OtherPreviewHtm(0)
        FFTools.DocumentText = OtherTemplatePreviewHtml(0)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        FSplash.ShowDialog()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        ' Hides the tools browser and switches to tab 2.
        FFTools.Visible = False
        FTabsMain.SelectedIndex = 2

    End Sub

    ''' <summary>
    ''' Same steps as PictureBox8_Click, so the menu icon and its caption both lead back to the
    ''' list.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        GroupBox_ImportHtml.Visible = False
        FFTools.Visible = False
        FTabsMain.SelectedIndex = 0
        If (FGrid.RowCount = 0 And App.ShowAllRecipes) Then
            NodeSelect(True, False)
        End If
    End Sub

    Private Sub FMDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub FMScreen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        mFullView()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim aaa As Boolean = nkExportECF("h:\Tmp", "recipes", "", "", True, "SELECT rID FROM Recipe WHERE rAdminSending = 1;", 1000)
        MsgBox(aaa)
        Dim s As String = CreateCRC32("c:\Vylet1.txt" & " ")
        MsgBox(s)

    End Sub

    ''' <summary>
    ''' Up and Down without Shift or Alt step from the current row to the previous or next row whose
    ''' column 3 starts with the search text. Setting Handled stops the key from also acting on the
    ''' text box.
    ''' </summary>
    Private Sub FQuickSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FQuickSearch.KeyDown

        Dim i As Integer
        Dim RadkaF, RadkaT, RadkaTP As Integer

        If (e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up) And Not e.Shift And Not e.Alt Then

            e.Handled = True

            If FQuickSearch.Text <> "" Then

                ' When mIndexCellGrid reports no usable current cell, the search starts from row
                ' index 0.
                If mIndexCellGrid(FGrid) = False Then

                    mGridRowIndex = 0

                End If

                ' Down scans from the row after the current one to the last row. Up scans
                ' backwards to row 0. From row 4, Up checks rows 3, 2, 1, 0.
                If e.KeyCode = Keys.Down Then

                    RadkaF = 1
                    RadkaT = FGrid.Rows.Count - 1
                    RadkaTP = mGridRowIndex + 1

                Else

                    ' At row 0, Up starts at -1 with a negative step and an end of 0, so the loop
                    ' runs no times and the code beeps. The search never wraps around.
                    RadkaF = -1
                    RadkaT = 0
                    RadkaTP = mGridRowIndex - 1

                End If

                For i = RadkaTP To RadkaT Step RadkaF
                    ' The prefix match ignores case, so "so" matches "Soup" and "SOUP".
                    If LCase(Strings.Left(FGrid.Item(3, i).Value, Len(FQuickSearch.Text))) = LCase(FQuickSearch.Text) Then
                        FGrid.CurrentCell = FGrid.Item(3, i)
                        FQuickSearch.BackColor = Color.FromArgb(243, 254, 247)
                        Exit Sub
                    End If
                Next i

                ' Reached only when no row in the scanned direction matches.
                Beep()

            End If
        End If

    End Sub

    Private Sub FQuickSearch_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles FQuickSearch.Leave
        ' Clearing the text raises TextChanged, which resets the box to white.
        FQuickSearch.Text = ""
    End Sub

    ''' <summary>
    ''' Each edit jumps to the first row from the top whose column 3 starts with the text. The box
    ''' turns light green on a match and pale red when no row matches.
    ''' </summary>
    Private Sub FQuickSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FQuickSearch.TextChanged

        If FQuickSearch.Text <> "" Then

            For i As Integer = 0 To FGrid.Rows.Count - 1
                If LCase(Strings.Left(FGrid.Item(3, i).Value, Len(FQuickSearch.Text))) = LCase(FQuickSearch.Text) Then
                    FGrid.CurrentCell = FGrid.Item(3, i)
                    FQuickSearch.BackColor = Color.FromArgb(243, 254, 247)
                    Exit Sub
                End If
            Next i

            FQuickSearch.BackColor = Color.FromArgb(255, 192, 192)

        Else

            FQuickSearch.BackColor = Color.White

        End If

    End Sub

    Private Sub FGrid_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles FGrid.KeyUp

    End Sub

    Private Sub ButtonTool_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edit.Click
        mEditRecipe()
    End Sub

    Private Sub ButtonTool_Edits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edits.Click
        mMassCorrection(True)
    End Sub

    Private Sub ButtonTool_FullView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_FullView.Click
        mFullView()
    End Sub

    Private Sub FMImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ButtonTool_Discussion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Discussion.Click
        If mIndexCellGrid(FGrid) Then

            ' Column 0 holds the recipe ID. The query returns its online flag as text, and only
            ' the exact string "1" counts as an online recipe.
            Dim Trez As String = Firebird.SelectSQL("SELECT rIsOnlineRecipe FROM Recipe WHERE rID =" & SaveField(FGrid.Item(0, mGridRowIndex).Value, CInt("0")))

            If Trez <> "1" Then
                ' Recipes that are not online open their discussion page, keyed by the same ID, in
                ' the embedded browser on tab 1. Online recipes only get an information message.
                FHtmW.Navigate("http://www.cookbook.example/showcomment.php?idrecipe=" & FGrid.Item(0, mGridRowIndex).Value)
                FTabsMain.SelectedIndex = 1
            Else
                MsgBox(Lng("ERR00021") & ".", MsgBoxStyle.Information, Lng("ERR00015"))
            End If
        End If

    End Sub


    ''' <summary>
    ''' Despite its name, this handles ButtonTool_Up. It moves the splitter to 0 and then renders
    ''' the selected recipe in FHtml.
    ''' </summary>
    Private Sub PictureBox12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Up.Click
        FSplitH.SplitterDistance = 0
        If mIndexCellGrid(FGrid) Then

            Dim ID As String = FGrid.Item(0, mGridRowIndex).Value
            Dim Trez As String = Firebird.SelectSQL("SELECT rIsOnlineRecipe FROM Recipe WHERE rID =" & SaveField(ID, CInt("0")))

            If Trez <> "1" Then
                RecipePreviewHtm(ID, 1)
                FHtml.DocumentText = PreviewHtml(1)
            Else
                Dim Www As String = Firebird.SelectSQL("SELECT rWww FROM Recipe WHERE rID =" & SaveField(ID, CInt("0")))
                FHtml.Navigate("http://" & Www)
            End If
            ' PreviewHtmlID records which recipe the preview currently shows.
            PreviewHtmlID = ID
        End If
    End Sub


    Private Sub ButtonTool_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Down.Click

        ' Leaves 46 pixels below the splitter. The preview is not refreshed here, unlike the Up
        ' and Center buttons.
        FSplitH.SplitterDistance = FSplitH.Height - 46

    End Sub

    Private Sub ButtonTool_Center_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Center.Click

        ' Height / 2 gives a Double that is rounded to the Integer property with banker's
        ' rounding. A height of 501 gives 250.5, which becomes 250.
        FSplitH.SplitterDistance = FSplitH.Height / 2
        If mIndexCellGrid(FGrid) Then

            Dim ID As String = FGrid.Item(0, mGridRowIndex).Value
            Dim Trez As String = Firebird.SelectSQL("SELECT rIsOnlineRecipe FROM Recipe WHERE rID =" & SaveField(ID, CInt("0")))

            If Trez <> "1" Then
                RecipePreviewHtm(ID, 1)
                FHtml.DocumentText = PreviewHtml(1)
            Else
                Dim Www As String = Firebird.SelectSQL("SELECT rWww FROM Recipe WHERE rID =" & SaveField(ID, CInt("0")))
                FHtml.Navigate("http://" & Www)
            End If
            PreviewHtmlID = ID
        End If
    End Sub

    Private Sub ButtonTool_Up_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Up.MouseEnter
        Try
            ' Pict_ToolMain1 holds normal/hover pairs: Down at 0/1, Up at 2/3, Center at 4/5. The
            ' empty Catch leaves the old image if an index is missing.
            ButtonTool_Up.Image = Pict_ToolMain1.Images.Item(3)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Up_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Up.MouseLeave
        Try
            ButtonTool_Up.Image = Pict_ToolMain1.Images.Item(2)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Down_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Down.MouseEnter
        Try
            ButtonTool_Down.Image = Pict_ToolMain1.Images.Item(1)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Down_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Down.MouseLeave
        Try
            ButtonTool_Down.Image = Pict_ToolMain1.Images.Item(0)
        Catch
        End Try
    End Sub


    Private Sub ButtonTool_Center_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Center.MouseEnter
        Try
            ButtonTool_Center.Image = Pict_ToolMain1.Images.Item(5)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Center_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Center.MouseLeave
        Try
            ButtonTool_Center.Image = Pict_ToolMain1.Images.Item(4)
        Catch
        End Try
    End Sub

    '----------------------------------------------------------------------------------
    Private Sub ButtonTool_New_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_New.Click

        ' Pict_ToolMain2 holds normal/hover pairs in toolbar order: New 0/1, Edit 2/3, Edits 4/5,
        ' Delete 6/7, FullView 8/9, Bin 10/11.
        mNewRecipe()
    End Sub

    Private Sub ButtonTool_New_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_New.MouseEnter
        ButtonTool_New.Image = Pict_ToolMain2.Images.Item(1)
    End Sub

    Private Sub ButtonTool_New_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_New.MouseLeave
        Try
            ButtonTool_New.Image = Pict_ToolMain2.Images.Item(0)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Edit_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edit.MouseEnter
        Try
            ButtonTool_Edit.Image = Pict_ToolMain2.Images.Item(3)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Edit_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edit.MouseLeave
        Try
            ButtonTool_Edit.Image = Pict_ToolMain2.Images.Item(2)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Edits_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edits.MouseEnter
        Try
            ButtonTool_Edits.Image = Pict_ToolMain2.Images.Item(5)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Edits_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Edits.MouseLeave
        Try
            ButtonTool_Edits.Image = Pict_ToolMain2.Images.Item(4)
        Catch
        End Try
    End Sub

    '-----------------------------------------------
    Private Sub ButtonTool_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Delete.Click
        mDeleteRecipes()
    End Sub

    Private Sub ButtonTool_Delete_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Delete.MouseEnter
        Try
            ButtonTool_Delete.Image = Pict_ToolMain2.Images.Item(7)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Delete_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Delete.MouseLeave
        Try
            ButtonTool_Delete.Image = Pict_ToolMain2.Images.Item(6)
        Catch
        End Try
    End Sub


    Private Sub ButtonTool_FullView_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_FullView.MouseEnter
        Try
            ButtonTool_FullView.Image = Pict_ToolMain2.Images.Item(9)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_FullView_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_FullView.MouseLeave
        Try
            ButtonTool_FullView.Image = Pict_ToolMain2.Images.Item(8)
        Catch
        End Try
    End Sub

    '-----------------------------------------------
    Private Sub ButtonTool_Bin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Bin.Click
        mAddShoppingList(True)
    End Sub

    Private Sub ButtonTool_Bin_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Bin.MouseEnter
        ButtonTool_Bin.Image = Pict_ToolMain2.Images.Item(11)
    End Sub

    Private Sub ButtonTool_Bin_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Bin.MouseLeave
        ButtonTool_Bin.Image = Pict_ToolMain2.Images.Item(10)
    End Sub

    '-----------------------------------------------
    Private Sub PictureBox11_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.MouseEnter
        ' Pict_MainMenu pairs: PictureBox11 at 0/1, PictureBox8 at 2/3, PictureBox12 highlighted
        ' at 5. Each icon shares its hover state with its caption label, so pointing at either one
        ' highlights both.
        PictureBox11.Image = Pict_MainMenu.Images.Item(1)
        Label3.ForeColor = Color.LemonChiffon
    End Sub

    Private Sub PictureBox11_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox11.MouseLeave
        PictureBox11.Image = Pict_MainMenu.Images.Item(0)
        Label3.ForeColor = Color.White
    End Sub

    Private Sub Label3_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.MouseEnter
        PictureBox11.Image = Pict_MainMenu.Images.Item(1)
        Label3.ForeColor = Color.LemonChiffon
    End Sub

    Private Sub Label3_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.MouseLeave
        PictureBox11.Image = Pict_MainMenu.Images.Item(0)
        Label3.ForeColor = Color.White
    End Sub

    Private Sub PictureBox8_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.MouseEnter
        PictureBox8.Image = Pict_MainMenu.Images.Item(3)
        Label1.ForeColor = Color.LemonChiffon
    End Sub

    Private Sub PictureBox8_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox8.MouseLeave
        PictureBox8.Image = Pict_MainMenu.Images.Item(2)
        Label1.ForeColor = Color.White
    End Sub


    Private Sub Label1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseEnter
        PictureBox8.Image = Pict_MainMenu.Images.Item(3)
        Label1.ForeColor = Color.LemonChiffon
    End Sub

    Private Sub Label1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseLeave
        PictureBox8.Image = Pict_MainMenu.Images.Item(2)
        Label1.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' This handler belongs to PictureBox12 and its caption Label4 and opens the calendar. It is
    ''' unrelated to PictureBox12_Click above.
    ''' </summary>
    Private Sub PictureBox12_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.Click, Label4.Click

        FCallendar.ShowDialog()

    End Sub

    ''' <summary>
    ''' One handler serves both the icon and Label4, so the calendar entry highlights the same way
    ''' from either control.
    ''' </summary>
    Private Sub PictureBox12_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox12.MouseEnter, Label4.MouseEnter
        PictureBox12.Image = Pict_MainMenu.Images.Item(5)
        Label4.ForeColor = Color.LemonChiffon
    End Sub


End Class

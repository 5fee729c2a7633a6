' Runs the main window's lifecycle and layout. On load it restores window geometry from an INI
' file in the startup folder and shows a splash screen. It then runs initialization, localizes
' captions and tooltips, and applies the default grid sort. In mode 0 it also loads the main data,
' blocks expired activation rows and starts the background worker, and on close it passes the form
' to SetSettingsApp. The resize and splitter handlers set each child control's bounds using fixed
' pixel offsets from the form, tab control and splitter sizes. KucharkaNotReady is True from the
' start of loading until the last step of FMain_Load.
Imports System.IO
Imports System.ComponentModel

Partial Public Class FMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that handlers using Handles clauses can attach to these controls.
    ''' </summary>
    Friend WithEvents FTCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents FTIsBio As System.Windows.Forms.CheckBox
    Friend WithEvents FTLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents FTSubCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FTUserItem3 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem2 As System.Windows.Forms.ComboBox
    Friend WithEvents FTUserItem1 As System.Windows.Forms.ComboBox
    Friend WithEvents FLUserItem3 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem2 As System.Windows.Forms.Label
    Friend WithEvents FLUserItem1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Started once, at the end of the mode-0 branch of FMain_Load; calling RunWorkerAsync again
    ''' while it is busy throws InvalidOperationException.
    ''' </summary>
    Friend WithEvents FMainWorker As System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' In mode 1, every activation of the form moves keyboard focus to FInfo.
    ''' </summary>
    Private Sub FMain_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        If RezimKucharky = 1 Then
            FInfo.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Runs on every close request, before the form goes away.
    ''' </summary>
    Private Sub FMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SetSettingsApp(Me)
    End Sub

    Private Sub FMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim mI As Integer, Radek As String, Pok As Object, X As Integer

        ' Must be set first, because every INI lookup below builds its file path from App.Path.
        App.Path = Application.StartupPath
        ' When the key is missing the default "2" is used, which as a FormWindowState is
        ' Maximized, so the size and position block below is skipped.
        App.WindowState = mCInt(GetINIFile(App.Path & "\eKucharka.ini", "WindowState", "2"))
        Me.WindowState = App.WindowState
        ' Size and position are restored only for a non-maximized window; the defaults are 700 by
        ' 500 at the screen origin.
        If App.WindowState <> 2 Then
            Me.Width = mCInt(GetINIFile(App.Path & "\eKucharka.ini", "WindowWidth", "700"))
            Me.Height = mCInt(GetINIFile(App.Path & "\eKucharka.ini", "WindowHeight", "500"))
            Me.Left = mCInt(GetINIFile(App.Path & "\eKucharka.ini", "WindowLeft", "0"))
            Me.Top = mCInt(GetINIFile(App.Path & "\eKucharka.ini", "WindowTop", "0"))
        End If
        ' The splash is shown unless the "work" key equals "1"; the test before the end of this
        ' method closes it under the same condition, so the two checks must stay matched.
        If (GetINIFile(App.Path & "\eKucharka.ini", "work", "") = "1") <> CBool("1") Then
            With FSplash
                .TopMost = True
                Call .Show()
                Call .Refresh()
            End With
        End If

        ' Stays True until the last line of this method, spanning Inicializace and all data
        ' loading.
        KucharkaNotReady = True
        Inicializace()

        ' Localization runs only while the caption still equals this exact literal, including its
        ' trailing space.
        If Me.Text = "eKucharka " Then
            LokalForm(Me)
            ' Lng takes the text key stored in the control's Tag and returns the translated
            ' caption.
            FMGRating0.Text = Lng(CStr(FMGRating0.Tag))
            PictureBox8.Image = Pict_MainMenu.Images.Item(2)
            PictureBox12.Image = Pict_MainMenu.Images.Item(4)
            PictureBox11.Image = Pict_MainMenu.Images.Item(0)
            ' Each menu item's Tag holds its text key, which is translated in place.
            For mI = 0 To FMenuGrid.Items.Count - 1
                FMenuGrid.Items.Item(mI).Text = Lng(CStr(FMenuGrid.Items.Item(mI).Tag))
            Next
            ToolTip.SetToolTip(ButtonTool_New, Lng("MAI00123"))
            ToolTip.SetToolTip(ButtonTool_Edit, Lng("MAI00124"))
            ToolTip.SetToolTip(ButtonTool_Edits, Lng("MAI00125"))
            ToolTip.SetToolTip(ButtonTool_Delete, Lng("MAI00126"))
            ToolTip.SetToolTip(ButtonTool_FullView, Lng("MAI00127"))
            ToolTip.SetToolTip(ButtonTool_Minutka, Lng("MAI00170"))
            ToolTip.SetToolTip(ButtonTool_Down, Lng("MAI00163"))
            ToolTip.SetToolTip(ButtonTool_Up, Lng("MAI00164"))
            ToolTip.SetToolTip(ButtonTool_Center, Lng("MAI00165"))
            ToolTip.SetToolTip(PictureBox33, Lng("MAI00185"))
            ToolTip.SetToolTip(ButtonTool_Convert, Lng("MAI00194"))
            ToolTip.SetToolTip(ButtonTool_ConvertBody, Lng("MAI00187"))
            ToolTip.SetToolTip(ButtonTool_Discussion, Lng("MAI00186"))
            ToolTip.SetToolTip(ButtonTool_Bin, Lng("MAI00189"))
            ToolTip.SetToolTip(ButtonTool_Print, Lng("MAI00190"))
            ToolTip.SetToolTip(PictureBox15, Lng("WEB00005"))
            ToolTip.SetToolTip(PictureBox16, Lng("WEB00006"))
            ToolTip.SetToolTip(PictureBox17, Lng("WEB00007"))
            ToolTip.SetToolTip(PictureBox18, Lng("WEB00008"))
            ToolTip.SetToolTip(PictureBox19, Lng("WEB00010"))
            ToolTip.SetToolTip(PictureBox38, Lng("WEB00015"))
            ToolTip.SetToolTip(PictureBox20, Lng("WEB00009"))
            ToolTip.SetToolTip(PictureBox21, Lng("WEB00012"))
            ToolTip.SetToolTip(PictureBox22, Lng("WEB00013"))
            ToolTip.SetToolTip(PictureBox23, Lng("WEB00014"))

            ' Builds the column name as its first character, a dot, then the rest; for example
            ' "Xname" becomes "X.name". This is compared case-insensitively with
            ' App.DefaultRazeni.
            For mI = 0 To FGrid.Columns.Count - 1
                Radek = Strings.Left(FGrid.Columns.Item(mI).Name, 1) & "." & Strings.Right(FGrid.Columns.Item(mI).Name, Len(FGrid.Columns.Item(mI).Name) - 1)
                If LCase(Radek) = LCase(App.DefaultRazeni) Then
                    Pok = FGrid.Columns.Item(mI)
                    ' Any direction other than "ASC" (in any letter case), including an empty one,
                    ' sorts descending.
                    If UCase(App.DefaultRazeniSmer) = "ASC" Then
                        Call FGrid.Sort(Pok, ComponentModel.ListSortDirection.Ascending)
                    Else
                        Call FGrid.Sort(Pok, ComponentModel.ListSortDirection.Descending)
                    End If

                    ' Only the first matching column is used.
                    Exit For
                End If
            Next
            GroupBox_ImportHtml.Visible = False

            If RezimKucharky = 0 Then
                NacteniKategorie(Me.FTCategory, False)
            End If

            Call InicializeImportItems()
        End If

        ' Holds the current year and month as six digits.
        App.OriginalSysDate = Format(Now, "yyyyMM")
        If RezimKucharky = 0 Then
            Call NacteniMainu()

            ' SelectSQL returns the count as text, so it is compared against the string "0".
            If SelectSQL("SELECT Count(*) FROM Activation WHERE rIsBlocked = 0") <> "0" Then
                ' The yyyyMM text is converted implicitly to Integer and one is subtracted. Rows
                ' whose rPeriodTo is below that value are blocked, while rows with the current or
                ' previous value stay open.
                X = Format(Now, "yyyyMM")
                X = X - 1
                ExecuteSQL("UPDATE Activation SET rIsBlocked = 1 WHERE rIsBlocked = 0 AND rPeriodTo < " & SaveField(CStr(X), 1), "")
                ' The date check runs only when App.OnlineRunning is set.
                If App.OnlineRunning Then
                    Call CheckDate()
                End If
            End If
        Else
            ' Outside mode 0 the form stays disabled; in mode 0 it is enabled at the end of
            ' NacteniMainu.
            Me.Enabled = False
        End If

        ' A "Work" value of "1" replaces the caption and hides the decorative picture boxes and
        ' Label1.
        Radek = GetINIFile(App.Path & "\eKucharka.ini", "Work", "0")
        If Radek = "1" Then
            Me.Text = "Generovátko"
            PictureBox9.Visible = False
            PictureBox3.Visible = False
            PictureBox2.Visible = False
            PictureBox8.Visible = False
            Label1.Visible = False
        End If

        If App.OnlineRunning Then
            ' When online, the web pane opens a portal page with App.Ekucharka_ID passed as the id
            ' query value, and the second tab is selected; otherwise the first tab is selected.
            Call FHtmW.Navigate("http://www.recipes-portal.example/ekindex.php?id=" & App.Ekucharka_ID)
            FTabsMain.SelectedIndex = 1
        Else
            FTabsMain.SelectedIndex = 0
        End If

        ' These extra buttons and text boxes appear only when App.EKAdmin is set.
        If App.EKAdmin Then
            Button7.Visible = True
            Button1.Visible = True
            Button6.Visible = True
            Button_GenerovatBalicek.Visible = True
            Button_NeexistPicture.Visible = True
            TextBox1.Visible = True
            TextBox2.Visible = True
            Button2.Visible = True
        End If

        If RezimKucharky = 0 Then
            ' When offline, the discussion button is disabled and its image is swapped for entry
            ' 32 of the toolbar image list.
            ButtonTool_Discussion.Enabled = App.OnlineRunning
            If Not App.OnlineRunning Then
                ButtonTool_Discussion.Image = Pict_ToolMain2.Images.Item(32)
            End If

            ' FSGridStyle's items are filled by NacteniMainu earlier in this method, so the stored
            ' value must be a valid index into that list.
            FSGridStyle.SelectedIndex = NactiNastaveni("eGridStyle", "2")

            ' The order is: copy a recipe pack given as a parameter, run the automatic import,
            ' then run executesql.sql from the startup folder if that file exists.
            mCopyRecipePackFromParam()
            mAutoImport()
            If File.Exists(App.Path & "\executesql.sql") Then
                Call ExecuteSQLFromFile()
            End If
            PictureBox9.Visible = False
            PictureBox10.Visible = False
            FTInfo.Visible = False

            ' Started only after the data and imports above have finished.
            Me.FMainWorker.RunWorkerAsync()
        End If

        HiddenPanel.Visible = False

        ' Enforces a minimum row height of 19.
        If App.MainGridHeight < 19 Then
            App.MainGridHeight = 19
        End If

        ' On first run, the getting-started help page is loaded, the tools panel is hidden and the
        ' third tab is selected.
        If App.FirstRun Then
            Call FHtmlHelp.Navigate(App.Path & "\Help\zaciname.htm")
            FFTools.Visible = False
            FTabsMain.SelectedIndex = 2
        Else
            Call FHtmlHelp.Navigate(App.Path & "\Help\index.htm")
        End If
        If (GetINIFile(App.Path & "\eKucharka.ini", "work", "") = "1") <> CBool("1") Then
            Call mCloseSplash()
        End If
        KucharkaNotReady = False
    End Sub

    ''' <summary>
    ''' Fills the column widths, category tree, restriction checkboxes, splitter positions,
    ''' subcategory list, grid styles and favourites menu, then enables the form. In FMain_Load it
    ''' is called before FSGridStyle.SelectedIndex is set.
    ''' </summary>
    Sub NacteniMainu()
        Call NacteniSirkySloupcu(FGrid)

        Call LoadingTreeCategory(FStrom)

        ' Each restriction checkbox mirrors one Boolean flag on App.
        If App.OmezeniIsBio = True Then
            FCIsBio.CheckState = CheckState.Checked
        Else
            FCIsBio.CheckState = CheckState.Unchecked
        End If
        If App.OmezeniCheck = True Then
            FCCheck.CheckState = CheckState.Checked
        Else
            FCCheck.CheckState = CheckState.Unchecked
        End If
        If App.OmezeniVerifing = True Then
            FCVerifing.CheckState = CheckState.Checked
        Else
            FCVerifing.CheckState = CheckState.Unchecked
        End If
        If App.OmezeniSelf = True Then
            FCSelf.CheckState = CheckState.Checked
        Else
            FCSelf.CheckState = CheckState.Unchecked
        End If
        If App.OmezeniIsPicture = True Then
            FCIsPicture.CheckState = CheckState.Checked
        Else
            FCIsPicture.CheckState = CheckState.Unchecked
        End If

        ' The stored values are assigned directly as splitter distances, with defaults of 300 and
        ' 280.
        FSplitH.SplitterDistance = NactiNastaveni("eHeightSplit", "300")
        FSplitV.SplitterDistance = NactiNastaveni("eWidthSplit", "280")

        Call NacteniSubKategorie(FTHledejSubCategory)

        Call NacteniStyluGridu(FSGridStyle)

        Call LoadingFavouritMenu(FMenuFavourite) ' nacteni oblibenych receptu

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Every position here is a fixed offset from the form's size; for example, a form 1000 px wide
    ''' puts PictureBox3 at Left 666.
    ''' </summary>
    Private Sub FMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        PictureBox3.Left = Me.Width - 334
        PictureBox9.Left = PictureBox3.Left
        PictureBox2.Width = Me.Width
        PictureBox4.Height = Me.Height
        PictureBox5.Top = Me.Height - 62
        PictureBox6.Width = Me.Width
        PictureBox6.Top = Me.Height - 57
        PictureBox7.Top = PictureBox6.Top
        PictureBox7.Left = Me.Width - 334

        FSplitV.Width = Me.Width - 42
        ' The vertical splitter is reset to 280 on every resize, so a dragged position is not
        ' kept.
        FSplitV.SplitterDistance = 280
        FTabsMain.Height = Me.Height - 163
        FFTools.Height = Me.Height - 160
        FSplitV.Height = Me.Height - 152
        ' Shifts the splitter by the same amount the container's height changed. For example, a
        ' distance of 300 with a height change from 500 to 560 gives 360. A result of zero or less
        ' leaves the old distance in place.
        Dim OldSplitDistanceH As Integer = FSplitH.SplitterDistance
        Dim OldHeight As Integer = FSplitH.Height
        FSplitH.Height = Me.Height - 185
        If OldSplitDistanceH + (FSplitH.Height - OldHeight) > 0 Then
            FSplitH.SplitterDistance = OldSplitDistanceH + (FSplitH.Height - OldHeight)
        End If

        ' The tree frame gets the height left after the search and view frames and 164 px of fixed
        ' space.
        FRamStrom.Height = Me.Height - (+FRamHledani.Height + FRamZobrazit.Height) - 164
        FRamHledani.Top = Me.Height - 397
        FRamZobrazit.Top = Me.Height - 328

        ' Picture_Loading is placed just below the web pane, 34 px past its height.
        FHtmW.Height = FTabsMain.Height - 83
        FHtmlHelp.Height = FTabsMain.Height - 26
        RTFBox.Height = FHtmW.Height
        Picture_Loading.Top = FHtmW.Height + 34
        PanelV.Height = FSplitV.Height - 14
        FTInfo2.Top = Me.Height - 50

        Button8.Left = Me.Width - 35
        Button9.Left = Me.Width - 35

        ' The OK, save and cancel buttons sit 37 px above the bottom of the import panel.
        GroupBox_ImportHtml.Height = Me.Height - 155
        FBOK.Top = GroupBox_ImportHtml.Height - 37
        Button_save.Top = FBOK.Top
        FBStorno.Top = GroupBox_ImportHtml.Height - 37

        ' Uložení stavu okna pro příští spuštění
        App.WindowState = Me.WindowState
    End Sub

    ''' <summary>
    ''' The left-column frames take the splitter distance minus 7. The right-side controls take the
    ''' remainder; for example, a width of 958 with a distance of 280 gives FTabsMain 669.
    ''' </summary>
    Private Sub SplitContainer1_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles FSplitV.SplitterMoved
        FRamStrom.Width = FSplitV.SplitterDistance - 7
        FRamHledani.Width = FRamStrom.Width
        FRamZobrazit.Width = FRamStrom.Width
        FTabsMain.Width = (FSplitV.Width - FSplitV.SplitterDistance) - 9
        FFTools.Width = (FSplitV.Width - FSplitV.SplitterDistance) - 9
        FSplitH.Width = (FSplitV.Width - FSplitV.SplitterDistance) - 11
        PanelV.Left = FSplitV.SplitterDistance + 29
        PanelH.Width = FSplitH.Width

        FMWAdres.Width = TabPage2.Width - 400
        PictureBox20.Left = TabPage2.Width - 151
        PictureBox21.Left = TabPage2.Width - 116
        PictureBox22.Left = TabPage2.Width - 81
        PictureBox23.Left = TabPage2.Width - 46

        GroupBox_ImportHtml.Width = FRamStrom.Width
        Button11.Width = GroupBox_ImportHtml.Width - 25
        Button12.Width = Button11.Width
        Button13.Width = Button11.Width
        Button14.Width = Button11.Width
        Button15.Width = Button11.Width
        Button16.Width = Button11.Width
        Button17.Width = Button11.Width
        Button18.Width = Button11.Width
        Button5.Width = Button11.Width
        FTCategory.Width = Button11.Width
        ' Only visible combos are resized; hidden ones keep their old width until the next
        ' splitter move.
        If FTUserItem1.Visible Then
            FTUserItem1.Width = Button11.Width
        End If
        If FTUserItem2.Visible Then
            FTUserItem2.Width = Button11.Width
        End If
        If FTUserItem3.Visible Then
            FTUserItem3.Width = Button11.Width
        End If
        If FTCountry.Visible Then
            FTCountry.Width = Button11.Width
        End If
        If FTSubCategory.Visible Then
            FTSubCategory.Width = Button11.Width
        End If
        ' These three combos are 99 px narrower than the buttons, leaving room beside them.
        If FTRates.Visible Then
            FTRates.Width = Button11.Width - 99
        End If
        If FTDifficulty.Visible Then
            FTDifficulty.Width = Button11.Width - 99
        End If
        If FTLanguage.Visible Then
            FTLanguage.Width = Button11.Width - 99
        End If
        ' Each picture box is placed 8 px short of the buttons' width.
        PictureBox32.Left = Button11.Width - 8
        PictureBox24.Left = Button11.Width - 8
        PictureBox25.Left = Button11.Width - 8
        PictureBox26.Left = Button11.Width - 8
        PictureBox27.Left = Button11.Width - 8
        PictureBox28.Left = Button11.Width - 8
        PictureBox29.Left = Button11.Width - 8
        PictureBox30.Left = Button11.Width - 8
        PictureBox36.Left = Button11.Width - 8

        Label7.Width = GroupBox_ImportHtml.Width - 20
    End Sub

    ''' <summary>
    ''' The grid, HTML views and RTFBox all follow the tab control's width minus 7.
    ''' </summary>
    Private Sub FTabsMain_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTabsMain.Resize
        FGrid.Width = FTabsMain.Width - 7
        Panel1.Width = FGrid.Width
        FHtml.Width = FTabsMain.Width - 7
        FHtmW.Width = FHtml.Width
        FHtmlHelp.Width = FHtmW.Width
        RTFBox.Width = FHtmW.Width
    End Sub

    ''' <summary>
    ''' The grid takes the space above the splitter; Panel1 and FHtml take the tab height below it
    ''' minus 73.
    ''' </summary>
    Private Sub FSplitH_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles FSplitH.SplitterMoved
        FGrid.Height = FSplitH.SplitterDistance - 9
        FGrid.Height = FSplitH.SplitterDistance - 9
        Panel1.Height = (FTabsMain.Height - FSplitH.SplitterDistance) - 73
        FHtml.Height = (FTabsMain.Height - FSplitH.SplitterDistance) - 73

        PanelH.Top = FSplitH.SplitterDistance - 1
    End Sub

    ''' <summary>
    ''' The tree fills its frame with 10 px and 19 px margins.
    ''' </summary>
    Private Sub FRamStrom_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRamStrom.Resize
        FStrom.Width = FRamStrom.Width - 10
        FStrom.Height = FRamStrom.Height - 19
    End Sub

    ''' <summary>
    ''' The search button is anchored 61 px from the frame's right edge, and the style combo matches
    ''' the subcategory combo's width.
    ''' </summary>
    Private Sub FRamHledani_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles FRamHledani.Resize
        FBHledej.Left = FRamHledani.Width - 61
        FTHledejText.Width = FRamHledani.Width - 73
        FTHledejSubCategory.Width = FRamHledani.Width - 123
        FSGridStyle.Width = FTHledejSubCategory.Width
    End Sub

    ''' <summary>
    ''' Shows the shared application data folder path in a message box.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox(Application.CommonAppDataPath)
    End Sub

    ''' <summary>
    ''' InitializeComponent runs only in mode 0; in any other mode this constructor does not create
    ''' the designer controls.
    ''' </summary>
    Sub New()
        If RezimKucharky = 0 Then
            ' Tato metoda je volána návrhářem formulářů.
            InitializeComponent()
        End If
        ' Přidejte jakýkoli kód inicializace do metody InitializeComponent().
    End Sub

    ''' <summary>
    ''' Creates and shows a separate splash instance, independent of the FSplash instance used
    ''' during load.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tmpDlg As New FSplash
        tmpDlg.Show()

    End Sub

    ''' <summary>
    ''' Switches the grid out of virtual mode so that rows can be added directly, then adds one row
    ''' with a checked first cell and a text value.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)


        FGrid.VirtualMode = False
        FGrid.Rows.Add(True, "aaaa")


    End Sub


    ''' <summary>
    ''' Whenever column 0's width changes, it is snapped back to its minimum width.
    ''' </summary>
    Private Sub FSeznam_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs)
        If e.ColumnIndex = 0 Then
            FGrid.Columns(0).Width = FGrid.Columns(0).MinimumWidth
        End If
    End Sub


End Class

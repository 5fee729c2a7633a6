Imports FirebirdSql.Data.FirebirdClient
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Tests of the settings window. Each test builds its own database and window through NewSettings,
''' drives controls the way a user would, and then checks the Settings table, files on disk or the
''' main window's parts.
''' </summary>
Public Class SettingsTests
    Implements IDisposable

    ''' <summary>
    ''' This is a Windows Forms timer, so its Tick runs on the UI thread and only while a message
    ''' loop is pumping. A modal dialog's ShowDialog runs such a loop, which lets OnDialogs answer
    ''' dialogs while the test's call is blocked inside ShowDialog.
    ''' </summary>
    Private mTimer As New Timer With {.Interval = 50}

    ''' <summary>
    ''' xUnit disposes each test class instance after its test. Disposing the timer stops the Tick
    ''' handlers that OnDialogs attached, so they cannot answer another test's dialogs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        mTimer.Dispose()
    End Sub

    ''' <summary>
    ''' The settings window as the program opens it (its default instance) on a fresh database,
    ''' after the start-up steps it relies on (language, GetSettingsApp).
    ''' </summary>
    Private Function NewSettings() As FSettings
        ' Each call starts from a fresh database, so values saved by one test never reach another.
        TestDb.NewDatabase()
        ' The backup link writes into this folder; the backup test looks for its file here.
        Directory.CreateDirectory(App.Path & "/Backup")
        App.Language = "czech"
        ' The language must be loaded before any window is built, because forms take their texts
        ' from the loaded language.
        InitializeLanguage(App.Language, 0)
        ' GetSettingsApp copies the stored settings into App, which the settings window reads when
        ' it loads.
        GetSettingsApp()
        ' Assigning Nothing to a My.Forms default instance disposes it. The next access then
        ' creates a new window over the fresh database instead of reusing one from an earlier
        ' test.
        eKucharka.My.MyProject.Forms.FSettings = Nothing
        ' Show runs the Load event, which fills the controls; tests read and set them only after
        ' this.
        eKucharka.My.MyProject.Forms.FSettings.Show()
        Return eKucharka.My.MyProject.Forms.FSettings
    End Function

    ''' <summary>
    ''' Answers each modal window the code opens, as the user would: with the action given for its
    ''' type, else with its default button (Yes, OK, Save). Returns the type names in order.
    ''' </summary>
    Private Function OnDialogs(Optional ByVal mActs As Dictionary(Of String, Action(Of Form)) = Nothing) As List(Of String)
        ' The caller gets this same list back and keeps reading it. Later ticks still add names to
        ' it, so counts are checked after the actions that open dialogs.
        Dim mSeen As New List(Of String)
        ' Holds the modal forms already answered, so a dialog still open on a later tick is not
        ' answered twice.
        Dim mOpen As New HashSet(Of Form)
        ' Each call adds one more Tick handler. The tests call this at most once each, so every
        ' dialog gets exactly one answer.
        AddHandler mTimer.Tick, Sub()
                                    ' ToArray takes a snapshot first, because answering a dialog
                                    ' closes it and changes OpenForms during the loop.
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                        ' HashSet.Add returns False for a form already present, so
                                        ' the membership test and the insert happen in one step.
                                        If f.Modal AndAlso mOpen.Add(f) Then
                                            mSeen.Add(f.GetType().Name)
                                            ' Removing the form when it closes lets a form
                                            ' instance shown modally again later be counted and
                                            ' answered again.
                                            AddHandler f.FormClosed, Sub() mOpen.Remove(f)
                                            If mActs IsNot Nothing AndAlso mActs.ContainsKey(f.GetType().Name) Then
                                                ' BeginInvoke posts the action to run after this
                                                ' tick returns, inside the dialog's own running
                                                ' message loop, rather than from within the timer
                                                ' handler.
                                                f.BeginInvoke(mActs(f.GetType().Name), f)
                                            Else
                                                ' With no action given, the dialog's AcceptButton is
                                                ' clicked. The dialogs answered this way are those
                                                ' whose default button confirms.
                                                f.BeginInvoke(New Action(Sub() f.AcceptButton.PerformClick()))
                                            End If
                                        End If
                                    Next
                                End Sub
        mTimer.Start()
        Return mSeen
    End Function

    ''' <summary>Raises a control's event as a user's action does (OnClick, OnLinkClicked, ...).</summary>
    Private Sub Raise(ByVal mControl As Control, ByVal mOn As String, ByVal e As EventArgs)
        ' GetMethod with NonPublic and Instance finds the protected OnX method, including one
        ' inherited from a base class. Invoking it raises the event exactly as real input would,
        ' without needing the control to have focus.
        mControl.GetType().GetMethod(mOn, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(mControl, {e})
    End Sub

    Private Sub ClickLink(ByVal mLink As LinkLabel)
        ' Links(0) is the link that covers the label's text, the one a click on the label would
        ' hit.
        Raise(mLink, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(mLink.Links(0)))
    End Sub

    Private Sub Sql(ByVal mSQL As String, ByVal ParamArray mValues() As Object)
        ' This opens the program's own shared connection, so rows inserted here are seen by
        ' SelectSQL and by the forms' queries.
        Firebird.OpenSQLConnection()
        Using c As New FbCommand(mSQL, Firebird.myConnection)
            ' The values become @p0, @p1 and so on in order. With no values, UBound is -1 and no
            ' parameter is added.
            For i = 0 To UBound(mValues)
                c.Parameters.AddWithValue("@p" & i, mValues(i))
            Next
            c.ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub Nastaveni_UlozeniANacteniPoOtevreni()
        Dim f = NewSettings()
        ' The file is set to english before saving. The check below expects czech afterwards, so
        ' OK writes the window's language back to the INI file.
        SetINIFile(App.Path & "\eKucharka.ini", "language", "english")
        f.Text_Name.Text = "Jana Nováková"
        f.Text_NewRecipe.Value = 14
        ' The last country: its ID is past the end of the list.
        f.FTCountry.SelectedIndex = f.FTCountry.Items.Count - 1
        f.Check_ValidateDuplicity.Checked = True
        ' This picks the third entry; it is read back as index 2 after reopening.
        f.Text_ConnectionInternet.SelectedIndex = 2
        f.CheckBox_LocalizeRecipes.Checked = True
        f.Combo_LanguageTranslate.Text = "english"
        f.Check_RecPackImportHodnoceni.Checked = True
        f.CheckBox1.Checked = True
        f.CheckBox_DefaultClient.Checked = False
        f.Text_Email.Text = "jana@example.test"
        f.Text_SMTPServer.Text = "127.0.0.1"
        f.Text_SMTPPort.Value = 2525
        f.FCSMTPAutor.Checked = True
        f.Text_UserName.Text = "jana"
        f.Text_Password.Text = "tajné heslo"
        ' OK saves every setting and closes the window. A form shown without ShowDialog is
        ' disposed when it closes, which the next line checks.
        f.OK_Button.PerformClick()

        Assert.True(f.IsDisposed)
        Assert.Equal("Jana Nováková", SelectSQL("SELECT ValueN FROM Settings WHERE NameN = 'eEKUserName'"))
        ' The checked import option is stored as the text "1".
        Assert.Equal("1", SelectSQL("SELECT ValueN FROM Settings WHERE NameN = 'eImportItem_Rating'"))
        ' The password is stored coded, and read back in plain text.
        Assert.Equal(MyCodeText("tajné heslo"), SelectSQL("SELECT ValueN FROM Settings WHERE NameN = 'eSMTPPassword'"))
        Assert.NotEqual("tajné heslo", MyCodeText("tajné heslo"))
        ' The INI holds czech again: the language the window was opened with.
        Assert.Equal("czech", GetINIFile(App.Path & "\eKucharka.ini", "language"))

        ' The next start reads the settings, and the window shows them again.
        GetSettingsApp()
        ' The property is spelled as the code declares it.
        Assert.Equal("tajné heslo", App.SMTPPasword)
        ' The default instance was disposed by OK, so this access builds a new window whose Load
        ' fills it from App.
        Dim f2 = eKucharka.My.MyProject.Forms.FSettings
        f2.Show()
        Assert.Equal("Jana Nováková", f2.Text_Name.Text)
        Assert.Equal(14, f2.Text_NewRecipe.Value)
        Assert.Equal(f2.FTCountry.Items.Count - 1, f2.FTCountry.SelectedIndex)
        Assert.True(f2.Check_ValidateDuplicity.Checked)
        Assert.Equal(2, f2.Text_ConnectionInternet.SelectedIndex)
        Assert.True(f2.CheckBox_LocalizeRecipes.Checked)
        Assert.Equal("english", f2.Combo_LanguageTranslate.Text)
        Assert.True(f2.Check_RecPackImportHodnoceni.Checked)
        Assert.True(f2.CheckBox1.Checked)
        Assert.False(f2.CheckBox_DefaultClient.Checked)
        ' The four text boxes are compared as one array, so a mismatch shows all four values at
        ' once.
        Assert.Equal({"jana@example.test", "127.0.0.1", "jana", "tajné heslo"}, {f2.Text_Email.Text, f2.Text_SMTPServer.Text, f2.Text_UserName.Text, f2.Text_Password.Text})
        Assert.Equal(2525, f2.Text_SMTPPort.Value)
        f2.Close()
    End Sub

    <Fact>
    Public Sub VlastniPolozky_PodrizenaPrejmenovaniAStromHlavnihoOkna()
        Dim f = NewSettings()
        ' The queue answers the two FEditField dialogs in the order they open: the first gets
        ' Oslava, the second Narozeniny.
        Dim mNames As New Queue(Of String)({"Oslava", "Narozeniny"})
        OnDialogs(New Dictionary(Of String, Action(Of Form)) From {{"FEditField", Sub(d)
                                                                                      DirectCast(d, FEditField).Text_Name.Text = mNames.Dequeue()
                                                                                      DirectCast(d, FEditField).OK_Button.PerformClick()
                                                                                  End Sub}})
        ' The user-field controls are on this page.
        f.TabControl1.SelectedTab = f.TabPage3
        f.Text_NameUserFieldDef.Text = "Příležitost"
        ' Raising LostFocus stores the pack name as leaving the box would; the main tree later
        ' shows it as the pack's heading.
        Raise(f.Text_NameUserFieldDef, "OnLostFocus", EventArgs.Empty)
        f.CheckBox_UseUserFieldPack.Checked = True
        ' With no node selected, the new field has no owner and becomes the first top-level node.
        f.Button1.PerformClick()
        ' The selected field is the owner of the next one.
        f.TreeView_UserFields.SelectedNode = f.TreeView_UserFields.Nodes(0)
        f.Button1.PerformClick()

        ' SelectSQL returns the ID as text, so it can be joined straight into the later queries
        ' and the expected filter.
        Dim mOslava = SelectSQL("SELECT rID FROM UserFields WHERE rName = 'Oslava'")
        Assert.Equal(mOslava, SelectSQL("SELECT rParent_ID FROM UserFields WHERE rName = 'Narozeniny'"))
        ' The node's Name holds the field's rID, which the rename check uses in its query.
        Dim mChild = f.TreeView_UserFields.Nodes(0).Nodes(0)
        Assert.Equal("Narozeniny", mChild.Text)

        ' Renamed in place in the tree.
        Raise(f.TreeView_UserFields, "OnAfterLabelEdit", New NodeLabelEditEventArgs(mChild, "Výročí"))
        ' Only the edited field is renamed; the next line shows that its owner keeps its name.
        Assert.Equal("Výročí", SelectSQL("SELECT rName FROM UserFields WHERE rID = " & mChild.Name))
        Assert.Equal("Oslava", SelectSQL("SELECT rName FROM UserFields WHERE rID = " & mOslava))

        ' The main window's tree after the next start: the pack and its fields, each node selecting
        ' the recipes of the field and of the fields under it.
        GetSettingsApp()
        ' A standalone tree is filled here, so the check does not depend on the main window.
        Dim mTree As New TreeView
        LoadingTreeCategory(mTree)
        ' The pack's own node has the key UserFields1_0 and shows the name stored on LostFocus.
        Assert.Equal("Příležitost", mTree.Nodes("UserFields1_0").Text)
        ' Find searches the whole tree because true is passed. Single also proves the field
        ' appears only once.
        Dim mNode = mTree.Nodes.Find("UserFields1_" & mOslava, True).Single()
        ' The Tag is the filter for the node's recipes and lists the field's ID and its child's
        ' ID. For example, IDs 1 and 2 give "A.rUserItem1_ID in (1, 2)".
        Assert.Equal("A.rUserItem1_ID in (" & mOslava & ", " & mChild.Name & ")", mNode.Tag)
        Assert.Equal("Výročí", mNode.Nodes.Cast(Of TreeNode).Single().Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub OblibeneWWW_PridaniAMenuHlavnihoOkna()
        Dim f = NewSettings()
        OnDialogs(New Dictionary(Of String, Action(Of Form)) From {{"FEditFavourite", Sub(d)
                                                                                          With DirectCast(d, FEditFavourite)
                                                                                              .Text_Name.Text = "Recepty"
                                                                                              .Text_WWWAddress.Text = "http://recepty.example/"
                                                                                              .Text_Folder.Text = "Vaření"
                                                                                              .OK_Button.PerformClick()
                                                                                          End With
                                                                                      End Sub}})
        ' The favourites grid and its add button are on this page.
        f.TabControl1.SelectedTab = f.TabPage6
        f.Button_AddFavourite.PerformClick()
        ' Columns 1 to 3 of the first row hold the name, the address and the folder.
        Assert.Equal({"Recepty", "http://recepty.example/", "Vaření"}, {f.FGridFavourite.Item(1, 0).Value, f.FGridFavourite.Item(2, 0).Value, f.FGridFavourite.Item(3, 0).Value})

        ' A click on the settings window rebuilds the main window's menu: the folder as a heading,
        ' the page under it with its address.
        Raise(f, "OnClick", EventArgs.Empty)
        ' The menu belongs to the main window's default instance, which the click on the settings
        ' window rebuilds.
        Dim mMenu = eKucharka.My.MyProject.Forms.FMain.FMenuFavourite.Items
        Assert.Equal({"Vaření", "Recepty"}, mMenu.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray())
        ' The folder entry is only a heading and cannot be clicked.
        Assert.False(mMenu(0).Enabled)
        ' The page's address is kept in Tag, not shown as text.
        Assert.Equal("http://recepty.example/", mMenu(1).Tag)
        f.Close()
    End Sub

    <Fact>
    Public Sub Zaloha_DoSouboruVeSlozceBackup()
        Dim f = NewSettings()
        ' No actions are given, so each dialog is confirmed with its default button.
        Dim mSeen = OnDialogs()
        ClickLink(f.LinkLabel2)
        ' The expected name is the day's date plus -001; for example, a run on 2026-03-02 expects
        ' Backup/2026-03-02-001.dnk.
        Dim mBackup = App.Path & "/Backup/" & Format(Now, "yyyy-MM-dd") & "-001.dnk"
        Assert.True(File.Exists(mBackup))
        ' The backup has the same size as the database file.
        Assert.Equal(New FileInfo(App.Path & "/data.dnk").Length, New FileInfo(mBackup).Length)
        ' The backup shows two dialogs, both confirmed.
        Assert.Equal(2, mSeen.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub OpravaDatabaze_ZdravaAPoskozena()
        Dim f = NewSettings()
        ' mRepairDatabase fills this text through its argument.
        Dim mOutput As String = ""
        Dim mSeen = OnDialogs()
        ClickLink(f.LinkLabel11)
        ' The repair of a sound database shows two dialogs.
        Assert.Equal(2, mSeen.Count)
        ' The program's connection is open again at the next query.
        Assert.Equal("2", SelectSQL("SELECT count(*) FROM Countries"))

        ' The connection is closed so the database file can be overwritten.
        CloseSQLConnection()
        ' The file now holds plain text instead of a database, so the repair cannot succeed.
        File.WriteAllText(App.Path & "/data.dnk", "nejde o databázi")
        ' Called directly, the repair returns False and writes its report into mOutput.
        Assert.False(f.mRepairDatabase(mOutput))
        Assert.NotEqual("", mOutput)
        f.Close()
    End Sub

    <Fact>
    Public Sub Udrzba_KalendarBalickyJazykyADuplicity()
        Dim f = NewSettings()
        ' This entry's date value is ten below today's; the next entry has today's value.
        Sql("INSERT INTO Callendar (rID, rParentID, rDate) VALUES (1, 'R1', @p0)", eDateToInteger(Now) - 10)
        Sql("INSERT INTO Callendar (rID, rParentID, rDate) VALUES (2, 'R1', @p0)", eDateToInteger(Now))
        Sql("INSERT INTO DownloadedPacks (rName, rDate) VALUES (@p0, @p1)", "balicek.ecf", "01.01.2020")
        ' R4 has a name of its own and the procedure of R1 and R2. Every recipe names a missing author picture.
        For Each mRecipe In {"R1|Bramboračka|Uvařit.", "R2|Bramboračka|Uvařit.", "R3|Guláš|Dusit.", "R4|Kulajda|Uvařit."}
            ' Split returns a String array, which is passed as the whole ParamArray, so ID, name
            ' and procedure become @p0 to @p2.
            Sql("INSERT INTO Recipe (rID, rName, rProcedure, rPictureAuthor) VALUES (@p0, @p1, @p2, 'chybi.jpg')", mRecipe.Split("|"c))
        Next
        Dim mSeen = OnDialogs()
        ClickLink(f.LinkLabel5)
        ' Together, these two links remove the older calendar entry and every downloaded-pack row.
        ClickLink(f.LinkLabel6)
        Assert.Equal("2", SelectSQL("SELECT rID FROM Callendar"))
        Assert.Equal("0", SelectSQL("SELECT count(*) FROM DownloadedPacks"))

        ' The translation service does not answer, so no recipe gets a language.
        App.OnlineRunning = True
        ClickLink(f.LinkLabel10)
        ' The flag is reset so later steps run as they would offline.
        App.OnlineRunning = False
        Assert.Equal("4", SelectSQL("SELECT count(*) FROM Recipe WHERE rLanguage IS NULL"))
        ' Three dialogs have been answered so far, across the four link clicks.
        Assert.Equal(3, mSeen.Count)

        ' The recipes of the same name and procedure fill the main window's list.
        ClickLink(f.LinkLabel9)
        Dim mGrid = eKucharka.My.MyProject.Forms.FMain.FGrid
        ' The IDs are sorted because the grid's row order is not checked. R4 has the same
        ' procedure but a different name, so it is left out.
        Assert.Equal({"R1", "R2"}, mGrid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ArID").Value)).OrderBy(Function(x) x).ToArray())
        ' The settings window hides so the main window's list can be seen.
        Assert.False(f.Visible)

        ' A picture over 350 is shrunk to 350 on its longer side.
        App.PicturesPath = "Pictures"
        Dim mPicture = Path.Combine(App.Path, "Pictures", "Main", "R1.jpg")
        Directory.CreateDirectory(Path.GetDirectoryName(mPicture))
        ' The shrinking step needs this temporary folder to exist.
        Directory.CreateDirectory(Path.Combine(App.Path, "Temp", "Tmp2"))
        ' An 800 by 600 picture has 800 as its longer side. 350 divided by 800 is 0.4375, and 600
        ' times 0.4375 is 262.5, which gives 262.
        Using b As New Drawing.Bitmap(800, 600)
            b.Save(mPicture, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        ClickLink(f.LinkLabel8)
        Using mImage = Drawing.Image.FromFile(mPicture)
            Assert.Equal(New Drawing.Size(350, 262), mImage.Size)
        End Using

        ' Names of missing pictures are cleared: more author pictures than main ones, more ingredient pictures than author ones.
        For i = 1 To 5
            ' Five ingredient rows of R1 each name a picture that does not exist.
            Sql("INSERT INTO Ingredients (rID, rRecipe_ID, rList, rCaption, rPicture) VALUES (@p0, 'R1', @p1, 'sůl', 'chybi.jpg')", "I" & i, i)
        Next
        ' The picture folders exist but are empty, so every named picture is missing.
        Directory.CreateDirectory(Path.Combine(App.Path, "Pictures", "Author"))
        Directory.CreateDirectory(Path.Combine(App.Path, "Pictures", "Ingredient"))
        ClickLink(f.LinkLabel7)
        Assert.Equal({"0", "0"}, {SelectSQL("SELECT count(*) FROM Recipe WHERE rPictureAuthor IS NOT NULL"), SelectSQL("SELECT count(*) FROM Ingredients WHERE rPicture IS NOT NULL")})
        f.Close()
    End Sub

    <Fact>
    Public Sub Lokalizace_UlozenySouborNacteInitializeLanguage()
        Dim f = NewSettings()
        Dim mSeen = OnDialogs(New Dictionary(Of String, Action(Of Form)) From {{"FLocalizeApp", Sub(d)
                                                                                        With DirectCast(d, FLocalizeApp)
                                                                                            .Combo_Language.Text = "slovak"
                                                                                            .Text_Name.Text = "Slovenčina"
                                                                                            ' The translation goes into column 1 of the first
                                                                                            ' row, which belongs to key ACT00001.
                                                                                            .FGridLocalize.Item(1, 0).Value = "Aktivácia"
                                                                                            .OK_Button.PerformClick()
                                                                                        End With
                                                                                    End Sub}})
        f.Button4.PerformClick()

        ' Confirming the dialog writes the language to a file named after the language chosen in
        ' it.
        Dim mLines = File.ReadAllLines(App.Path & "/Language/slovak.lng")
        ' The first line is the language's display name. TrimStart lets the check pass whether or
        ' not a byte order mark character is still present.
        Assert.Equal("Slovenčina", mLines(0).TrimStart(ChrW(&HFEFF)))
        ' The line just above the translated key is the heading of its category.
        Assert.Equal(mCategoryLanguage("ACT"), mLines(Array.IndexOf(mLines, "[ACT00001] Aktivácia") - 1))
        ' With 1, the file is loaded into the texts that Lng2 reads; Lng keeps the Czech texts.
        InitializeLanguage("slovak", 1)
        Assert.Equal("Aktivácia", Lng2("ACT00001"))
        ' A key the new file does not translate falls back to the text Lng returns.
        Assert.Equal(Lng("ACT00002"), Lng2("ACT00002"))
        ' A key is found in any case and with its brackets.
        Assert.Equal({"Aktivácia", "Aktivácia"}, {Lng2("[ACT00001]"), Lng2("act00001")})
        Assert.Equal({Lng("ACT00002"), Lng("ACT00002")}, {Lng("[ACT00002]"), Lng("act00002")})
        ' This makes sure the fallback check above does not pass only because both sides are
        ' empty.
        Assert.NotEqual("", Lng("ACT00002"))
        ' The settings window lists the new language.
        Assert.Contains("slovak", f.Combo_Language.Items.Cast(Of String))

        ' A missing language file, with the Czech fallback missing too, ends in error messages.
        File.Delete(App.Path & "/Language/czech.lng")
        ' The count before the failing load, so only the new error dialogs are measured.
        Dim mShown = mSeen.Count
        InitializeLanguage("neni", 0)
        ' After both files fail, the language is still set to czech.
        Assert.Equal("czech", App.Language)
        Assert.True(mSeen.Count > mShown)
        f.Close()
    End Sub

    <Fact>
    Public Sub TestovaciEmail_DorazNaMistniSMTPServer()
        Dim f = NewSettings()
        ' Port 0 lets the system pick a free port; the real port is read from LocalEndpoint below.
        Dim mListener As New TcpListener(IPAddress.Loopback, 0)
        mListener.Start()
        Dim mReceived As New List(Of String)
        ' The receiver runs on a pool thread and blocks in AcceptTcpClient until the window
        ' connects.
        Dim mServer = Task.Run(Sub() SmtpReceive(mListener, mReceived))

        ' SMTP chosen and saved, then the test sent from the reopened window.
        f.CheckBox_DefaultClient.Checked = False
        f.Text_Email.Text = "kucharka@example.test"
        f.Text_SMTPServer.Text = "127.0.0.1"
        f.Text_SMTPPort.Value = CType(mListener.LocalEndpoint, IPEndPoint).Port
        ' OK saves the SMTP settings and disposes the window; the test mail is sent from the new
        ' instance.
        f.OK_Button.PerformClick()
        Dim f2 = eKucharka.My.MyProject.Forms.FSettings
        f2.Show()
        Dim mSeen = OnDialogs()
        Raise(f2.Button9, "OnClick", EventArgs.Empty)

        ' Waiting for the task also surfaces any exception thrown by the receiver.
        Assert.True(mServer.Wait(10000))
        mListener.Stop()
        Assert.Contains(mReceived, Function(l) l.StartsWith("MAIL FROM:<kucharka@example.test>"))
        Assert.Contains(mReceived, Function(l) l.StartsWith("RCPT TO:<kucharka@example.test>"))
        Assert.Contains(".", mReceived)
        ' Sending without authorization shows exactly one dialog, a message box.
        Assert.Equal({"MessageBoxForm"}, mSeen.ToArray())

        ' With authorization the name and password go only over TLS, which this server does not offer.
        mReceived.Clear()
        ' The first listener is stopped and its receiver has ended, so a new pair is started on a
        ' new port.
        mListener = New TcpListener(IPAddress.Loopback, 0)
        mListener.Start()
        mServer = Task.Run(Sub() SmtpReceive(mListener, mReceived))
        f2.Text_SMTPPort.Value = CType(mListener.LocalEndpoint, IPEndPoint).Port
        f2.FCSMTPAutor.Checked = True
        f2.Text_UserName.Text = "kuchar"
        f2.Text_Password.Text = "tajne"
        Raise(f2.Button9, "OnClick", EventArgs.Empty)
        ' The client hangs up after EHLO, so the receiver's reply may fail; only its end is awaited.
        Assert.True(CType(mServer, IAsyncResult).AsyncWaitHandle.WaitOne(10000))
        mListener.Stop()
        Assert.Contains(mReceived, Function(l) l.StartsWith("EHLO"))
        Assert.DoesNotContain(mReceived, Function(l) l.StartsWith("AUTH"))
        f2.Close()
    End Sub

    ''' <summary>A minimal SMTP receiver: one connection, every command accepted, AUTH offered, lines kept.</summary>
    Private Sub SmtpReceive(ByVal mListener As TcpListener, ByVal mReceived As List(Of String))
        ' The receiver serves a single connection; the Using block closes the reader, writer,
        ' stream and client when it ends.
        Using mClient = mListener.AcceptTcpClient(), mStream = mClient.GetStream(), r As New StreamReader(mStream), w As New StreamWriter(mStream)
            ' SMTP lines end in CRLF. AutoFlush sends each reply at once, so the client never
            ' waits on buffered text.
            w.NewLine = vbCrLf : w.AutoFlush = True
            w.WriteLine("220 localhost")
            Dim mLine = r.ReadLine()
            Do While mLine IsNot Nothing
                SyncLock mReceived : mReceived.Add(mLine) : End SyncLock
                ' "250-" is a continuation line; the "250 ok" written at the end of the loop
                ' completes the EHLO reply and offers AUTH LOGIN.
                If mLine.StartsWith("EHLO") Then w.WriteLine("250-AUTH LOGIN")
                ' QUIT gets its own reply and leaves the loop without the usual 250.
                If mLine.StartsWith("QUIT") Then w.WriteLine("221 bye") : Exit Do
                If mLine.StartsWith("DATA") Then
                    w.WriteLine("354 go ahead")
                    Do
                        mLine = r.ReadLine()
                        SyncLock mReceived : mReceived.Add(mLine) : End SyncLock
                    Loop Until mLine Is Nothing OrElse mLine = "."
                End If
                ' Every other command, and the message once its "." has arrived, is accepted with
                ' 250.
                w.WriteLine("250 ok")
                ' The loop ends when the client closes the connection and ReadLine returns
                ' Nothing.
                mLine = r.ReadLine()
            Loop
        End Using
    End Sub

End Class

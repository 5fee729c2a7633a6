' Manages the user-defined field packs, web favourites, languages, import options and test e-mail
' on the settings form. User fields are read from the UserFields table into TreeView_UserFields
' for the pack chosen in ComboBox_UserFieldPack, whose zero-based index is stored in the database
' and settings as index + 1. Adding and editing open the modal FEditField dialog, while deleting
' and reordering write to the database and then rebuild the whole tree with
' LoadTreeviewUserFields. Favourites follow the same pattern with the Www table, FGridFavourite
' and FEditFavourite, and the grid is reloaded after each dialog or delete.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class FSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Two-dimensional string array that is reset to a 3-by-1 shape whenever the user-field tree is
    ''' reloaded.
    ''' </summary>
    Private UserField(,) As String

    ''' <summary>
    ''' mIndex is the zero-based pack index from ComboBox_UserFieldPack, so pack index 0 reads rows
    ''' with rUserDefItem = 1.
    ''' </summary>
    Public Sub LoadTreeviewUserFields(ByVal mIndex As Integer)
        Dim I As Integer
        Dim ArrConnectedField(,) As String
        Dim mNode(0) As TreeNode
        ReDim ArrConnectedField(2, 0)
        ReDim UserField(2, 0)

        ' Rows come back ordered by parent ID and then by rPositions, so the order of siblings in
        ' the tree follows rPositions, which Button_UP and Button_Down swap.
        ArrConnectedField = SelectSQLArrayExpanded("SELECT rName, rID, rParent_ID FROM UserFields WHERE rUserDefItem = " & mIndex + 1 & " ORDER BY rParent_ID ASC, rPositions ASC")
        With TreeView_UserFields
            .Nodes.Clear()
            If ArrConnectedField(0, I) IsNot Nothing Then
                For I = 0 To UBound(ArrConnectedField, 2)
                    ' Each row passes its name, rID and parent ID to mInsertNode, along with the
                    ' shared mNode buffer and the target tree.
                    mInsertNode(ArrConnectedField(0, I), ArrConnectedField(1, I), ArrConnectedField(2, I), mNode, mIndex, TreeView_UserFields, "", 0)
                Next
            End If
        End With

        TreeView_UserFields.ExpandAll()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("")
        MsgBox(TreeView_UserFields.Nodes(0).Nodes(0).Name)
    End Sub

    Private Sub TreeView_UserFields_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles TreeView_UserFields.AfterLabelEdit

        ' The node name is the rID (LoadTreeviewUserFields builds the tree without a key prefix).
        ExecuteSQL("UPDATE UserFields SET rName = " & SaveField(e.Label, 0) & " WHERE rID = " & e.Node.Name, "")


    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        With FEditField

            .Text_Name.Text = ""
            ' The dialog receives the zero-based pack index, not the index + 1 used in the
            ' database queries.
            .TextDefItem.Text = ComboBox_UserFieldPack.SelectedIndex

            If TreeView_UserFields.SelectedNode IsNot Nothing Then
                ' The selected node's own text becomes the owner name. The edit handlers use the
                ' parent's text instead.
                .TextOwnerName.Text = TreeView_UserFields.SelectedNode.Text
            Else
                .TextOwnerName.Text = ""
            End If

            .TextID.Text = ""
            ' A checked Check_IsNew together with an empty TextID is what separates this call from
            ' the edit paths, which fill TextID with the node's rID.
            .Check_IsNew.CheckState = CheckState.Checked
            .ShowDialog()

        End With

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        With FEditField
            If TreeView_UserFields.Nodes.Count > 0 AndAlso TreeView_UserFields.SelectedNode IsNot Nothing Then
                ' The node Name holds the rID and the node Text holds the displayed field name, so
                ' the dialog gets both.
                .Text_Name.Text = TreeView_UserFields.SelectedNode.Text
                If TreeView_UserFields.SelectedNode.Parent IsNot Nothing Then
                    .TextOwnerName.Text = TreeView_UserFields.SelectedNode.Parent.Text
                Else
                    .TextOwnerName.Text = ""
                End If
                .TextID.Text = TreeView_UserFields.SelectedNode.Name
                .Check_IsNew.CheckState = CheckState.Unchecked
                .ShowDialog()
            End If
        End With

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If TreeView_UserFields.SelectedNode Is Nothing = False Then
            Dim VCount As String
            ' The recipe column name is built from the pack number. With pack index 1, for
            ' example, the query counts rows whose rUserItem2_ID equals the selected rID.
            VCount = SelectSQL("SELECT count(rID) FROM Recipe WHERE rUserItem" & ComboBox_UserFieldPack.SelectedIndex + 1 & "_ID = " & SaveField(TreeView_UserFields.SelectedNode.Name, 1))
            ' The confirmation appears only when recipes use the field. With a count of 0, the
            ' delete below runs without asking.
            If CInt(VCount) > 0 AndAlso MsgBox(Lng("EUF00004") & " (" & VCount & ")." & vbCrLf & Lng("EUF00005") & ".", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("EUF00011")) = MsgBoxResult.No Then

                Exit Sub
            End If

            ExecuteSQL("DELETE FROM UserFields WHERE rID = " & SaveField(TreeView_UserFields.SelectedNode.Name, 1), "")
            ' The tree is rebuilt from the database, so it shows the state after the delete.
            LoadTreeviewUserFields(ComboBox_UserFieldPack.SelectedIndex)
        End If
    End Sub

    Private Sub Text_NameUserFieldDef_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_NameUserFieldDef.LostFocus
        If ComboBox_UserFieldPack.SelectedIndex >= 0 Then
            ' The settings key carries the one-based pack number, so pack index 2 is saved under
            ' eUserFieldDefName3.
            UlozNastaveni("eUserFieldDefName" & ComboBox_UserFieldPack.SelectedIndex + 1, Text_NameUserFieldDef.Text)
        End If
    End Sub

    Private Sub CheckBox_UseUserFieldPack_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_UseUserFieldPack.CheckedChanged
        If ComboBox_UserFieldPack.SelectedIndex >= 0 Then
            If CheckBox_UseUserFieldPack.Checked = True Then
                ' Visibility is stored as the strings "1" or "0" under eUserFieldDefVisible plus
                ' the pack number.
                UlozNastaveni("eUserFieldDefVisible" & ComboBox_UserFieldPack.SelectedIndex + 1, "1")
            Else
                UlozNastaveni("eUserFieldDefVisible" & ComboBox_UserFieldPack.SelectedIndex + 1, "0")
            End If

        End If
    End Sub

    Public Sub LoadFavouriteGrid()

        ' The grid is cleared first, so the rows added in the loop start at index 0 and line up
        ' with the loop counter i.
        FGridFavourite.Rows.Clear()

        Dim ArrayFavourite(,) As String
        ArrayFavourite = SelectSQLArrayExpanded("SELECT rID, rCaption, rWww, rFolder FROM Www ORDER BY rCaption ASC")


        For i As Integer = 0 To UBound(ArrayFavourite, 2)
            FGridFavourite.Rows.Add()
            ' Grid columns 0 to 3 take rID, rCaption, rWww and rFolder in that order.
            ' FavouriteEdit and the delete handler depend on rID being in column 0.
            FGridFavourite.Item(0, i).Value = ArrayFavourite(0, i)
            FGridFavourite.Item(1, i).Value = ArrayFavourite(1, i)
            FGridFavourite.Item(2, i).Value = ArrayFavourite(2, i)
            FGridFavourite.Item(3, i).Value = ArrayFavourite(3, i)
        Next
    End Sub


    Private Sub Button_EditFavourite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_EditFavourite.Click
        FavouriteEdit()
    End Sub

    Public Sub FavouriteEdit()
        ' mGridRowIndex is read below only after mIndexCellGrid has returned True for the
        ' favourites grid.
        If mIndexCellGrid(FGridFavourite) = False Then Exit Sub

        With FEditFavourite

            .Text_ID.Text = FGridFavourite.Item(0, mGridRowIndex).Value
            .Text_Name.Text = FGridFavourite.Item(1, mGridRowIndex).Value
            .Text_WWWAddress.Text = FGridFavourite.Item(2, mGridRowIndex).Value
            .Text_Folder.Text = FGridFavourite.Item(3, mGridRowIndex).Value

            .ShowDialog()
        End With

        ' The grid is reloaded however the dialog closes, so any change the dialog saved shows up.
        LoadFavouriteGrid()

    End Sub

    Private Sub FGridFavourite_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles FGridFavourite.CellDoubleClick
        FavouriteEdit()
    End Sub

    Private Sub Button_DeleteFavourite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_DeleteFavourite.Click

        If mIndexCellGrid(FGridFavourite) = False Then Exit Sub

        If MsgBox(Lng("EUF00005"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then

            ' The row is deleted by the rID taken from column 0 of the chosen row, and the grid is
            ' then rebuilt from the table.
            ExecuteSQL("DELETE FROM Www WHERE rID = " & SaveField(FGridFavourite.Item(0, mGridRowIndex).Value, 0), "")
            LoadFavouriteGrid()
        End If
    End Sub

    Private Sub Button_AddFavourite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_AddFavourite.Click
        With FEditFavourite
            ' Every field is blanked, including Text_ID. FavouriteEdit fills Text_ID from column 0
            ' instead.
            .Text_ID.Text = ""
            .Text_Name.Text = ""
            .Text_WWWAddress.Text = ""
            .Text_Folder.Text = ""
            .ShowDialog()
        End With

        LoadFavouriteGrid()
    End Sub

    Private Sub Text_SablonaNahled_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text_SablonaNahled.SelectedIndexChanged
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked

        Clipboard.SetText(App.Ekucharka_ID)
    End Sub

    Private Sub FCSMTPAutor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The user name and password fields and their labels are enabled only while SMTP
        ' authorization is ticked.
        Label12.Enabled = FCSMTPAutor.Checked
        Label13.Enabled = FCSMTPAutor.Checked

        Text_UserName.Enabled = FCSMTPAutor.Checked
        Text_Password.Enabled = FCSMTPAutor.Checked

    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' The test mail is refused when any of these is true: the address is blank, is only "@",
        ' or has no "@"; the SMTP server is blank; or authorization is on while the user name or
        ' password is blank.
        If Trim(Text_Email.Text) = "" Or Text_Email.Text = "@" Or InStr(Text_Email.Text, "@") = 0 Or Trim(Text_SMTPServer.Text) = "" Or (FCSMTPAutor.Checked = True And (Trim(Text_UserName.Text) = "" Or Trim(Text_Password.Text) = "")) Then

            MsgBox(Lng("SET00037") & "!", MsgBoxStyle.Critical, Lng("ERR00011"))
        Else

            ' The form's values are copied into the App settings for the duration of the test
            ' only, so mSendMail uses what is typed rather than what is saved.
            App.EmailAdresa = Text_Email.Text
            App.SMTPPasword = Text_Password.Text
            App.SMTPAuthorization = (FCSMTPAutor.CheckState = CheckState.Checked)
            App.SMTPUserName = Text_UserName.Text
            App.SMTPPort = Convert.ToInt32(Text_SMTPPort.Value)
            App.SMTPServer = Text_SMTPServer.Text

            ' The test message is sent to the address entered on the form, and the return value
            ' picks the success or failure message.
            If mSendMail("", Lng("SET00057"), Text_Email.Text, Lng("SET00058") & ".") = True Then
                MsgBox(Lng("SET00053") & " '" & Text_Email.Text & "'." & vbCrLf & Lng("SET00054") & "." & vbCrLf & vbCrLf & Lng("SET00055") & ".", MsgBoxStyle.Information, Lng("GLO00015"))
            Else
                MsgBox(Lng("SET00056") & "!" & vbCrLf & Lng("SET00059") & ".", MsgBoxStyle.Critical, Lng("ERR00011"))
            End If

            ' Afterwards the App values are reloaded from stored settings, with port 25 as the
            ' default and the password passed through MyDecodeText, so unsaved form values do not
            ' linger.
            App.SMTPServer = NactiNastaveni("eSMTPServer", "")
            App.SMTPPort = CInt(NactiNastaveni("eSMTPPort", "25"))
            App.SMTPAuthorization = CBool(NactiNastaveni("eSMTPAuthorization", "0"))
            App.SMTPUserName = NactiNastaveni("eSMTPUserName", "")
            App.SMTPPasword = MyDecodeText(NactiNastaveni("eSMTPPassword", ""))
            App.EmailAdresa = NactiNastaveni("eEmailAddress", "")
        End If
    End Sub

    Private Sub Cancel_Button_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ' The form closes only when the user answers Yes to the prompt.
        If MsgBox(Lng("EDR00055") & "?" & vbCrLf & Lng("EDR00056") & ".", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then Close()

    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' The tools panel is hidden, the embedded browser is sent to the registration page, tab 1
        ' of the main window is selected, and then the settings form closes.
        FMain.FFTools.Visible = False
        FMain.FHtmW.Navigate("http://www.cookbook-forum.example/forum/ucp.php?mode=register")
        FMain.FTabsMain.SelectedIndex = 1
        Close()
    End Sub

    Private Sub Button_UP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_UP.Click
        ' Index > 0 guarantees a previous sibling exists, so PrevNode below is not Nothing.
        If TreeView_UserFields.SelectedNode IsNot Nothing AndAlso TreeView_UserFields.SelectedNode.Index > 0 Then
            Dim I, iLevel As Integer
            Dim sFind As Boolean
            Dim arrFind(3) As String
            Dim NodePrev, NodeNext As TreeNode

            iLevel = TreeView_UserFields.SelectedNode.Level

            NodePrev = TreeView_UserFields.SelectedNode.PrevNode
            NodeNext = TreeView_UserFields.SelectedNode

            ' The two stored rPositions values are read before either is overwritten, which allows
            ' a plain swap without a temporary value.
            arrFind(1) = SelectSQL("SELECT rPositions FROM UserFields WHERE rID = " & SaveField(NodePrev.Name, 1))
            arrFind(3) = SelectSQL("SELECT rPositions FROM UserFields WHERE rID = " & SaveField(NodeNext.Name, 1))

            ' Swap example: if the previous sibling has position 3 and the selected node has 4,
            ' the selected node gets 3 and the sibling gets 4. If both values are equal, the order
            ' does not change.
            ExecuteSQL("UPDATE UserFields SET rPositions = " & SaveField(arrFind(1), 1) & " WHERE rID = " & NodeNext.Name, "")
            ExecuteSQL("UPDATE UserFields SET rPositions = " & SaveField(arrFind(3), 1) & " WHERE rID = " & NodePrev.Name, "")


            ' The tree is cleared and rebuilt, so the new order comes from the rPositions sort in
            ' LoadTreeviewUserFields.
            LoadTreeviewUserFields(ComboBox_UserFieldPack.SelectedIndex)


        End If
    End Sub

    Private Sub TreeView_UserFields_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView_UserFields.AfterSelect


    End Sub

    Private Sub Button_Down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Down.Click
        If TreeView_UserFields.SelectedNode IsNot Nothing AndAlso TreeView_UserFields.SelectedNode.NextNode IsNot Nothing Then
            Dim I, iLevel As Integer
            Dim sFind As Boolean
            Dim arrFind(3) As String
            Dim NodePrev, NodeNext As TreeNode
            Dim nName As String
            Dim Found() As TreeNode
            iLevel = TreeView_UserFields.SelectedNode.Level
            I = 0


            ' The names are reversed here: NodePrev holds the following sibling and NodeNext holds
            ' the selected node, but the swap works the same way as in Button_UP.
            NodePrev = TreeView_UserFields.SelectedNode.NextNode
            nName = TreeView_UserFields.SelectedNode.NextNode.Name
            NodeNext = TreeView_UserFields.SelectedNode

            arrFind(1) = SelectSQL("SELECT rPositions FROM UserFields WHERE rID = " & SaveField(NodePrev.Name, 1))
            arrFind(3) = SelectSQL("SELECT rPositions FROM UserFields WHERE rID = " & SaveField(NodeNext.Name, 1))

            ExecuteSQL("UPDATE UserFields SET rPositions = " & SaveField(arrFind(1), 1) & " WHERE rID = " & NodeNext.Name, "")
            ExecuteSQL("UPDATE UserFields SET rPositions = " & SaveField(arrFind(3), 1) & " WHERE rID = " & NodePrev.Name, "")

            ' The nodes are recreated from the database after the swap, so node objects held from
            ' before the reload no longer belong to the tree.
            LoadTreeviewUserFields(ComboBox_UserFieldPack.SelectedIndex)
            Found = TreeView_UserFields.Nodes.Find(nName, True)

        End If
    End Sub

    Private Sub TreeView_UserFields_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TreeView_UserFields.DoubleClick
        ' Unlike Button2, only a selected node is required.
        If TreeView_UserFields.SelectedNode Is Nothing Then Exit Sub

        With FEditField
            .Text_Name.Text = TreeView_UserFields.SelectedNode.Text
            If TreeView_UserFields.SelectedNode.Parent IsNot Nothing Then
                .TextOwnerName.Text = TreeView_UserFields.SelectedNode.Parent.Text
            Else
                .TextOwnerName.Text = ""
            End If


            .TextID.Text = TreeView_UserFields.SelectedNode.Name
            .Check_IsNew.CheckState = CheckState.Unchecked
            .ShowDialog()
        End With
    End Sub

    'Internet - zaklady
    Public Sub NacteniNastaveniInternet()
        Dim I As Integer

        Text_ConnectionInternet.Items.Clear()

        For I = 0 To 2
            Text_ConnectionInternet.Items.Add(Lng("SET0008" & I + 3))
        Next
    End Sub

    Public Sub NacteniLanguages()
        Dim I, LastIndex As Integer
        Dim ArrFile() As String
        Dim LngName, LngPart As String

        LastIndex = 0
        LngName = ""
        LngPart = ""

        ' Only files directly in the Language folder under App.Path are listed.
        ArrFile = IO.Directory.GetFiles(App.Path & "\Language")
        Combo_Language.Items.Clear()

        For I = 0 To UBound(ArrFile)
            ' The extension test ignores case, so both ".LNG" and ".lng" files are included.
            If LCase(Microsoft.VisualBasic.Right(ArrFile(I), 4)) = ".lng" Then
                LngName = RemoveLastSeparator(mFileSuck(ArrFile(I)), ".lng")
                Combo_Language.Items.Add(LngName)

                If LngName = App.Language Then
                    LastIndex = I
                End If
            End If
        Next

        ' The current language is selected by matching text rather than by index. If no listed
        ' file matches App.Language, the combo simply shows that text.
        Combo_Language.Text = App.Language

    End Sub

    'Import
    Public Sub NacteniImportItems()

        ' Each import option is checked only when its stored setting converts to 1, and a missing
        ' setting defaults to "0", which means unchecked.
        CheckBox1.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Rating", "0")))
        CheckBox2.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Dificulty", "0")))
        CheckBox3.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Country", "0")))
        CheckBox4.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Bio", "0")))
        CheckBox5.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Subcategory", "0")))
        CheckBox6.Checked = (1 = mCInt(NactiNastaveni("eImportItem_Language", "0")))
        CheckBox7.Checked = (1 = mCInt(NactiNastaveni("eImportItem_UserItem1", "0")))
        CheckBox8.Checked = (1 = mCInt(NactiNastaveni("eImportItem_UserItem2", "0")))
        CheckBox9.Checked = (1 = mCInt(NactiNastaveni("eImportItem_UserItem3", "0")))

        ' A pack with no name or that is hidden gets a placeholder label with its one-based number
        ' in brackets.
        If App.UserFieldDefName1 = "" Or Not (App.UserFieldDefVisible1) Then


            CheckBox7.Text = "[" & Lng("SET00091") & "1]"
        Else
            CheckBox7.Text = App.UserFieldDefName1
        End If


        If App.UserFieldDefName2 = "" Or Not (App.UserFieldDefVisible2) Then
            CheckBox8.Text = "[" & Lng("SET00091") & "2]"
        Else
            CheckBox8.Text = App.UserFieldDefName2
        End If
        If App.UserFieldDefName3 = "" Or Not (App.UserFieldDefVisible3) Then
            CheckBox9.Text = "[" & Lng("SET00091") & "3]"
        Else
            CheckBox9.Text = App.UserFieldDefName3
        End If

        ' Hidden packs are disabled and forced unchecked, so visibility overrides the stored
        ' import setting loaded above.
        CheckBox7.Enabled = App.UserFieldDefVisible1
        If Not (App.UserFieldDefVisible1) Then
            CheckBox7.Checked = False
        End If

        CheckBox8.Enabled = App.UserFieldDefVisible2
        If Not (App.UserFieldDefVisible2) Then
            CheckBox8.Checked = False
        End If
        CheckBox9.Enabled = App.UserFieldDefVisible3
        If Not (App.UserFieldDefVisible3) Then
            CheckBox9.Checked = False
        End If

    End Sub

    Private Sub Button4_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim [cLng], CLng2 As String
        Dim LngArr() As String
        Dim I, Index As Integer
        Index = 0

        ' With no language chosen, nothing is loaded and the dialog is not shown.
        If Combo_Language.Text = "" Then Exit Sub
        ' The chosen language is loaded into slot 1 and czech into slot 2, which Lng2 and Lng3
        ' read when filling grid columns 1 and 2.
        InitializeLanguage(Combo_Language.Text, 1)
        InitializeLanguage("czech", 2)

        [cLng] = My.Computer.FileSystem.ReadAllText(App.Path & "\Language\" & Combo_Language.Text & ".lng", EncodeWin)
        ' InStr points at the CR of the first CRLF, so Left keeps the CR. For "Deutsch" followed
        ' by CRLF, InStr gives 8 and Left returns "Deutsch" plus CR. If the file has no CRLF, Left
        ' with 0 returns an empty string.
        [cLng] = Trim(Microsoft.VisualBasic.Left([cLng], InStr([cLng], vbCrLf)))
        ' Trim removes only spaces, so the leftover CR is stripped here before the first line is
        ' used as the language name.
        [cLng] = ReplacedString([cLng], Chr(13), "")

        CLng2 = My.Computer.FileSystem.ReadAllText(App.Path & "\Language\czech.lng", EncodeWin)
        ' The czech file supplies the list of keys, one line per entry.
        LngArr = Split(CLng2, vbCrLf)

        With FLocalizeApp
            .FGridLocalize.Rows.Clear()
            .Text_Name.Text = [cLng]

            NacteniJazyku(.Combo_Language, False, False)
            .Combo_Language.Text = Combo_Language.Text

            For I = 0 To UBound(LngArr)

                ' Only lines that start with "[" and contain "]" count as keys. For "[ABC]", InStr
                ' finds "]" at 5, so Mid from 2 with length 3 yields "ABC".
                If Microsoft.VisualBasic.Left(LngArr(I), 1) = "[" And InStr(LngArr(I), "]") <> 0 Then
                    .FGridLocalize.Rows.Add()

                    .FGridLocalize.Item(0, Index).Value = Mid(LngArr(I), 2, InStr(LngArr(I), "]") - 2)
                    .FGridLocalize.Item(1, Index).Value = Lng2(.FGridLocalize.Item(0, Index).Value)
                    .FGridLocalize.Item(2, Index).Value = Lng3(.FGridLocalize.Item(0, Index).Value)

                    Index = Index + 1
                End If

            Next
            .ShowDialog()
        End With


    End Sub
End Class

''' <summary>
''' Manages license activations stored in the Firebird Activation table and shows whether the
''' current date falls inside an unblocked period. Codes come from an input box (Button4) or from
''' the first line of a .lic file (Button2); each is decoded by Functions.DecodeAktualizationCode
''' into a start and end period, then either inserted as a new row or matched against a blocked row.
''' Both paths, and the automatic one behind Button1, finish by calling LoadActivateInformation so
''' the status label follows the table. The form toggles between a compact 379-pixel height and an
''' expanded 585-pixel height that shows every stored period in FGridActivate.
''' </summary>
Public Class FActivate

#Region "Form management"
    Private Sub FAddActivate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Only when the caption is exactly "_Aktivace" is the form localized, the ID label filled
        ' and the compact layout forced; LinkLabel_Deails relies on Height being 379 to recognise
        ' the compact state.
        If Text = "_Aktivace" Then
            Functions.LokalForm(Me)
            Label4.Text = App.Ekucharka_ID
            Height = 379
            Cancel_Button.Top = 310
        End If

        LoadActivateInformation()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim XCPeriodFrom, XCPeriodTo As String
        Dim XIntPeriodTo As Integer
        Dim XCActivationCode As String

        XCPeriodFrom = ""
        XCPeriodTo = ""

        ' An empty or cancelled input box yields "", which falls through to the outermost Else and
        ' shows the invalid-code error.
        XCActivationCode = InputBox(Functions.Lng("ACT00012") & ":", Functions.Lng("ACT00001"))

        If XCActivationCode <> "" Then
            ' The decoder fills XCPeriodFrom and XCPeriodTo by reference; a failed decode or
            ' either period left empty gets the same ACT00013 error.
            If Functions.DecodeAktualizationCode(XCActivationCode, XCPeriodFrom, XCPeriodTo) Then

                If XCPeriodFrom <> "" And XCPeriodTo <> "" Then

                    ' A count of "0" means no unblocked row has this exact period pair; an already
                    ' active pair is reported with ACT00014 instead of being stored again.
                    If Firebird.SelectSQL("SELECT count(*) FROM Activation WHERE rPeriodFrom = " & Functions.SaveField(XCPeriodFrom, 1) & " AND rPeriodTo = " & Functions.SaveField(XCPeriodTo, 1) & " AND rIsBlocked = 0") = "0" Then

                        XIntPeriodTo = Functions.mCInt(App.OriginalSysDate)

                        ' Periods ending before the current date, as converted by Functions.mCInt,
                        ' are refused with ACT00015 and nothing is written.
                        If XCPeriodTo >= XIntPeriodTo Then
                            ' A nonzero count of blocked rows for the pair selects the UPDATE
                            ' branch; otherwise a new unblocked row is inserted together with the
                            ' raw code text.
                            If CBool(Firebird.SelectSQL("SELECT count(*) FROM Activation WHERE rPeriodFrom = " & Functions.SaveField(XCPeriodFrom, 1) & " AND rPeriodTo = " & Functions.SaveField(XCPeriodTo, 1) & " AND rIsBlocked = 1")) Then
                                'Activation is blocked
                                Call ExecuteSQL("UPDATE Activation SET rIsBlocked=0 WHERE rPeriodFrom = " & Functions.SaveField(XCPeriodFrom, 1) & " AND rPeriodTo = " & Functions.SaveField(XCPeriodTo, 1) & " AND rIsBlocked = 0", "")

                            Else
                                'Activation is missing
                                Call ExecuteSQL("INSERT INTO Activation (rPeriodFrom, rPeriodTo, rIsBlocked, rActivationCode) VALUES (" & Functions.SaveField(XCPeriodFrom, 1) & ", " & Functions.SaveField(XCPeriodTo, 1) & ", 0, " & Functions.SaveField(XCActivationCode, 0) & ")", "")
                            End If
                            ' Periods are shown as characters 5-6, a dot, then characters 1-4, so
                            ' a value shaped YYYYMM displays as MM.YYYY.
                            MsgBox(Functions.Lng("ACT00016") & "." & vbNewLine & vbNewLine & Functions.Lng("ACT00017") & ": " & Mid(XCPeriodFrom, 5, 2) & "." & Mid(XCPeriodFrom, 1, 4) & " - " & Mid(XCPeriodTo, 5, 2) & "." & Mid(XCPeriodTo, 1, 4), MsgBoxStyle.Information, Functions.Lng("ACT00001"))

                            LoadActivateInformation()
                        Else
                            MsgBox(Functions.Lng("ACT00015") & ".", MsgBoxStyle.Information, Functions.Lng("ACT00001"))
                        End If

                    Else
                        MsgBox(Functions.Lng("ACT00014") & ".", MsgBoxStyle.Information, Functions.Lng("ACT00001"))
                    End If

                Else
                    MsgBox(Functions.Lng("ACT00013") & "!", MsgBoxStyle.Critical, Functions.Lng("ERR00011"))
                End If

            Else
                MsgBox(Functions.Lng("ACT00013") & "!", MsgBoxStyle.Critical, Functions.Lng("ERR00011"))
            End If

        Else

            MsgBox(Functions.Lng("ACT00013") & "!", MsgBoxStyle.Critical, Functions.Lng("ERR00011"))
        End If
    End Sub

    Public Sub LoadActivateInformation()
        Dim XIntCurDate As Integer
        Dim XCActivations() As String

        XIntCurDate = Functions.mCInt(App.OriginalSysDate)

        ' The bounds are widened by one on each side so the integer test reads rPeriodFrom <=
        ' today <= rPeriodTo; with today N, a period starting at N or ending at N both qualify.
        XCActivations = Firebird.SelectSQLArray("SELECT rPeriodTo FROM Activation WHERE rPeriodFrom < " & (XIntCurDate + 1) & " AND rPeriodTo > " & (XIntCurDate - 1) & " AND rIsBlocked = 0 ORDER BY rPeriodTo ASC")
        ' Rows are sorted by end period, so the last element is the latest-ending match; the form
        ' shows the active state only when that element is non-empty.
        If XCActivations(UBound(XCActivations)) <> "" Then
            Text_ActivationState.Text = Functions.Lng("ACT00008")
            Text_ActivationState.ForeColor = Color.Green
        Else
            Text_ActivationState.Text = Functions.Lng("ACT00010")
            Text_ActivationState.ForeColor = Color.Red
        End If
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Dim XFWebForm As FWebForm

        ' FWebForm is the default instance of that form, reused modally; clearing the local
        ' variable afterwards drops only this reference.
        XFWebForm = FWebForm
        With XFWebForm
            .Label_Title.Text = ""

            ' Each query parameter is built through Functions.WWWNoNullParameter from the
            ' application's ID, e-mail and user name.
            .WeBrowserFRM.Navigate("http://www.vendor.example/buyactivation.php?" _
                                   & Functions.WWWNoNullParameter("ekid=", App.Ekucharka_ID) _
                                   & Functions.WWWNoNullParameter("&email=", App.EmailAdresa) _
                                   & Functions.WWWNoNullParameter("&name_user=", App.NazevUzivatele))

            .ShowDialog()
        End With
        XFWebForm = Nothing
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Copies the installation ID so the user can paste it when ordering a code elsewhere.
        Clipboard.SetText(App.Ekucharka_ID)
    End Sub

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The True argument is passed straight to AutoActivate; the label is refreshed afterwards
        ' whatever that call does.
        AutoActivate(True)
        LoadActivateInformation()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim XCCapoLine As String
        Dim XAVyraz() As String
        Dim XCFileName As String

        Dim XCPeriodFrom, XCPeriodTo As String
        Dim XIntCounter As Integer

        XCPeriodFrom = ""
        XCPeriodTo = ""
        XIntCounter = 0

        OpenFileDial.InitialDirectory = Environment.CurrentDirectory
        OpenFileDial.Title = Functions.Lng("ACT00001")
        OpenFileDial.Filter = LCase(Functions.Lng("ACT00019")) & " (*.lic)|*.lic"
        OpenFileDial.FileName = ""

        OpenFileDial.FilterIndex = 1
        If OpenFileDial.ShowDialog() = Windows.Forms.DialogResult.OK Then
            XCFileName = OpenFileDial.FileName
            If OpenFileDial.FileName <> "" Then

                ' The file is read with the application's Main.EncodeWin encoding and split on
                ' vbNewLine; only the first line, XAVyraz(0), is treated as the activation code.
                XCCapoLine = My.Computer.FileSystem.ReadAllText(OpenFileDial.FileName, Main.EncodeWin)
                XAVyraz = Split(XCCapoLine, vbNewLine, , CompareMethod.Binary)

                If XAVyraz(0) <> "" Then
                    ' Unlike the manual path, duplicates are detected by the cleaned code text
                    ' rather than by period, and there is no check that the period has not already
                    ' ended.
                    If Firebird.SelectSQL("SELECT Count(*) FROM Activation WHERE rActivationCode = " & Functions.SaveField(Functions.CleanString(XAVyraz(0)), 0) & " AND rIsBlocked = 0") = "0" Then

                        If Functions.DecodeAktualizationCode(XAVyraz(0), XCPeriodFrom, XCPeriodTo) Then
                            If XCPeriodFrom <> "" And XCPeriodTo <> "" Then

                                If CBool(Firebird.SelectSQL("SELECT count(*) FROM Activation WHERE rPeriodFrom = " & Functions.SaveField(XCPeriodFrom, 1) & " AND rPeriodTo = " & Functions.SaveField(XCPeriodTo, 1) & " AND rIsBlocked = 1")) Then
                                    'Activation is blocked
                                    Call ExecuteSQL("UPDATE Activation SET rIsBlocked=0 WHERE rPeriodFrom = " & Functions.SaveField(XCPeriodFrom, 1) & " AND rPeriodTo = " & Functions.SaveField(XCPeriodTo, 1) & " AND rIsBlocked = 0", "")

                                Else
                                    'Activation is missing
                                    Call ExecuteSQL("INSERT INTO Activation (rPeriodFrom, rPeriodTo, rIsBlocked, rActivationCode) VALUES (" & Functions.SaveField(XCPeriodFrom, 1) & ", " & Functions.SaveField(XCPeriodTo, 1) & ", 0, " & Functions.SaveField(XAVyraz(0), 0) & ")", "")
                                End If

                                ' At most one line is processed, so the counter is 0 or 1 and only
                                ' chooses between the success message and ACT00018.
                                XIntCounter += 1
                            End If
                        End If
                    End If
                End If

                If XIntCounter > 0 Then
                    MsgBox(Functions.Lng("ACT00016") & ".", MsgBoxStyle.Information, Functions.Lng("ACT00001"))

                    LoadActivateInformation()
                Else
                    MsgBox(Functions.Lng("ACT00018") & ".", MsgBoxStyle.Information, Functions.Lng("ACT00001"))
                End If
            End If
        End If
    End Sub

    Public Sub mLoadActivations()
        Dim XCDataArray(,) As String
        Dim i, XIntCurDate As Integer
        Dim XCTmp As Integer
        Dim XCDescribe As String

        XCTmp = 0
        FGridActivate.Rows.Clear()
        ' The result is indexed as (column, row): column 0 is rPeriodFrom, 1 is rPeriodTo, 2 is
        ' rIsBlocked.
        XCDataArray = Firebird.SelectSQLArrayExpanded("SELECT rPeriodFrom, rPeriodTo, rIsBlocked FROM Activation ORDER BY rPeriodFrom ASC")
        XIntCurDate = Functions.mCInt(App.OriginalSysDate)

        For i = 0 To UBound(XCDataArray, 2)
            XCDescribe = ""
            ' Rows with an empty start period are skipped, so XCTmp counts grid rows actually
            ' added and can fall behind i.
            If XCDataArray(0, i) <> "" Then
                FGridActivate.Rows.Add()
                ' Classification is ordered: blocked first, then not yet started (start after
                ' today), then expired (end before today), else current, which alone gets a light
                ' green background instead of a coloured font.
                If XCDataArray(2, XCTmp) = "1" Then
                    FGridActivate(0, XCTmp).Style.ForeColor = Color.DarkRed
                    XCDescribe = LCase(Functions.Lng("ACT00024"))
                ElseIf CInt(XCDataArray(0, i)) > XIntCurDate Then
                    FGridActivate(0, XCTmp).Style.ForeColor = Color.DarkGreen
                    XCDescribe = LCase(Functions.Lng("ACT00027"))
                ElseIf CInt(XCDataArray(1, i)) < XIntCurDate Then
                    FGridActivate(0, XCTmp).Style.ForeColor = Color.DarkGray
                    XCDescribe = LCase(Functions.Lng("ACT00026"))
                Else
                    FGridActivate(0, XCTmp).Style.BackColor = Color.LightGreen
                    XCDescribe = LCase(Functions.Lng("ACT00025"))
                End If
                ' Right two and left four characters format each period as MM.YYYY, followed by
                ' the lowercased state word in brackets.
                FGridActivate(0, XCTmp).Value = Strings.Right(XCDataArray(0, i), 2) & "." & Strings.Left(XCDataArray(0, i), 4) & " - " & Strings.Right(XCDataArray(1, i), 2) & "." & Strings.Left(XCDataArray(1, i), 4) & " (" & XCDescribe & ")"
                XCTmp += 1
            End If
        Next
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Hides the main form's tools panel, loads the page in the main window's browser with
        ' parameters joined by "|" instead of "&", switches to tab 1 and closes this dialog.
        FMain.FFTools.Visible = False

        FMain.FHtmW.Navigate("http://www.vendor.example/ekucharka/aktualizacereceptu/" _
                                 & Functions.WWWNoNullParameter("ekid=", App.Ekucharka_ID) _
                                 & Functions.WWWNoNullParameter("|email=", App.EmailAdresa) _
                                 & Functions.WWWNoNullParameter("|name_user=", App.NazevUzivatele))
        FMain.FTabsMain.SelectedIndex = 1
        Close()
    End Sub

    Private Sub LinkLabel_Deails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel_Deails.LinkClicked
        ' Height doubles as the toggle state; expanding reloads the grid each time, collapsing
        ' restores the sizes set at load.
        If Height = 379 Then
            Height = 585
            Cancel_Button.Top = 523
            LinkLabel_Deails.Text = Functions.Lng("ACT00023")
            mLoadActivations()
        Else
            Height = 379
            Cancel_Button.Top = 310
            LinkLabel_Deails.Text = Functions.Lng("ACT00022")
        End If
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        Dim XFWebForm As FWebForm

        XFWebForm = FWebForm
        With XFWebForm
            .Label_Title.Text = Functions.Lng("ACT00031")
            .Text = .Label_Title.Text

            ' The installation ID passes through Functions.mGoogleConvert before it is appended to
            ' the query string.
            .WeBrowserFRM.Navigate("http://www.vendor.example/ecb_583FGTZD8S5Kchcode.php?ekid=" & Functions.mGoogleConvert(App.Ekucharka_ID))

            .ShowDialog()
        End With
        XFWebForm = Nothing
    End Sub
End Class

''' <summary>
''' Translates the visible captions of Windows Forms controls and runs database work for the recipe
''' editor. SubLokal walks a control tree recursively and hands leaf controls and TabControls to
''' LocalizeControl, which rewrites captions through TagLng. Three readers run a SELECT over OLE DB,
''' defaulting to Main.ConnString, and return either the first value, the first column of every row,
''' or the whole grid. ExecuteSQL sends statements through Firebird.ExecuteSQLStmt and reports
''' failure as text. SaveRecipe uses these helpers to persist Main.CashRecipe in a fixed order: the
''' recipe row first, then picture files, then ingredient rows, then deletion of ingredients that
''' are no longer listed; it also rewrites the recipe's Id and picture names in place.
''' </summary>
Module AuxiliaryFunction
    ''' <summary>
    ''' Keeps the case pattern of the current caption when it is replaced by the translation looked
    ''' up from the control's Tag; for controls that hold columns, pages or items, each of those is
    ''' translated instead of the control itself.
    ''' </summary>
    Public Sub LocalizeControl(ByVal mControl As Windows.Forms.Control)
        If TypeOf mControl Is Windows.Forms.Button Or TypeOf mControl Is Windows.Forms.Label Or _
            TypeOf mControl Is Windows.Forms.LinkLabel Or TypeOf mControl Is Windows.Forms.CheckBox Or _
            TypeOf mControl Is Windows.Forms.GroupBox Or TypeOf mControl Is Windows.Forms.RadioButton Then
            ' An empty or unset Tag leaves the caption untouched.
            If mControl.Tag <> "" Then
                ' Case rule, traced: "ab…" has a lowercase first pair, so the translation gets a
                ' lowercase first letter; "OK" equals its upper-case form, so the whole
                ' translation is upper-cased; "Ab…" takes the last branch and gets a capital first
                ' letter.
                If Left(mControl.Text, 2) = LCase(Left(mControl.Text, 2)) Then
                    mControl.Text = TagLng(mControl.Tag, mControl.Text)
                    ' The empty check is needed because Right with a length of -1 throws.
                    If mControl.Text <> "" Then mControl.Text = LCase(Left(mControl.Text, 1)) & Right(mControl.Text, Len(mControl.Text) - 1)
                ElseIf mControl.Text = UCase(mControl.Text) Then
                    mControl.Text = TagLng(mControl.Tag, mControl.Text)
                    mControl.Text = UCase(mControl.Text)
                Else
                    mControl.Text = TagLng(mControl.Tag, mControl.Text)
                    If mControl.Text <> "" Then mControl.Text = UCase(Left(mControl.Text, 1)) & Right(mControl.Text, Len(mControl.Text) - 1)
                End If

            End If
        ElseIf TypeOf mControl Is Windows.Forms.TabControl Then
            With DirectCast(mControl, Windows.Forms.TabControl)
                For mI = 0 To .TabPages.Count - 1
                    ' Each page's own Tag is the lookup key, with its current text passed along;
                    ' no case adjustment is made here.
                    .TabPages.Item(mI).Text = TagLng(.TabPages.Item(mI).Tag, .TabPages.Item(mI).Text)
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.DataGridView Then
            With DirectCast(mControl, Windows.Forms.DataGridView)
                For mI = 0 To .Columns.Count - 1
                    ' Column headers have no Tag lookup: the header text itself is used as the
                    ' key.
                    .Columns.Item(mI).HeaderText = TagLng(.Columns(mI).HeaderText, .Columns(mI).HeaderText)
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.ListView Then
            With DirectCast(mControl, Windows.Forms.ListView)
                For mI = 0 To .Columns.Count - 1
                    .Columns.Item(mI).Text = TagLng(.Columns(mI).Text, .Columns(mI).Text)
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.ToolStrip Then
            With DirectCast(mControl, Windows.Forms.ToolStrip)
                For mI = 0 To .Items.Count - 1
                    ' Unlike the caption controls above, items are not checked for an empty Tag
                    ' before TagLng is called.
                    .Items.Item(mI).Text = TagLng(.Items.Item(mI).Tag, .Items.Item(mI).Text)
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Recursive walk. Containers are descended into, and everything else goes to LocalizeControl.
    ''' Branch order matters: TabPage and SplitterPanel derive from Panel, so they only have their
    ''' children visited; tab captions are set by the TabControl branch instead.
    ''' </summary>
    Public Sub SubLokal(ByVal mControl As Windows.Forms.Control)
        Dim mI As Integer
        If TypeOf mControl Is Windows.Forms.SplitContainer Then
            With DirectCast(mControl, Windows.Forms.SplitContainer)
                For mI = 0 To .Panel1.Controls.Count - 1
                    SubLokal(.Panel1.Controls.Item(mI))
                Next
                For mI = 0 To .Panel2.Controls.Count - 1
                    SubLokal(.Panel2.Controls.Item(mI))
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.GroupBox Then
            ' The GroupBox caption is translated here directly, without the case rule
            ' LocalizeControl applies.
            If mControl.Tag <> "" Then
                mControl.Text = TagLng(mControl.Tag, mControl.Text)
            End If
            With DirectCast(mControl, Windows.Forms.GroupBox)
                For mI = 0 To mControl.Controls.Count - 1
                    SubLokal(mControl.Controls.Item(mI))
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.Panel Then
            With DirectCast(mControl, Windows.Forms.Panel)
                For mI = 0 To .Controls.Count - 1
                    SubLokal(.Controls.Item(mI))
                Next
            End With
        ElseIf TypeOf mControl Is Windows.Forms.TabControl Then
            With DirectCast(mControl, Windows.Forms.TabControl)
                For mI = 0 To .Controls.Count - 1
                    SubLokal(.Controls.Item(mI))
                Next
            End With
            LocalizeControl(mControl)
        ElseIf TypeOf mControl Is Windows.Forms.ContextMenuStrip Then
            ' Only top-level items are visited; drop-down sub-items keep their text.
            With DirectCast(mControl, Windows.Forms.ContextMenuStrip)
                For mI = 0 To .Items.Count - 1
                    .Items.Item(mI).Text = TagLng(.Items.Item(mI).Tag, .Items.Item(mI).Text)
                Next
            End With
        Else
            ' Other controls, including ToolStrip, DataGridView and ListView, are handled in one
            ' step and their child controls are not visited.
            LocalizeControl(mControl)
        End If
    End Sub

    ''' <summary>
    ''' Strips one trailing separator, compared without regard to case, and trims the rest. For
    ''' example, ("a, b, ", ", ") gives "a, b". Text without that ending is returned untrimmed. An
    ''' empty separator always matches, so the text is only trimmed.
    ''' </summary>
    Public Function RemoveLastSeparator(ByVal mText As String, ByVal mSeparator As String) As String
        RemoveLastSeparator = mText
        If UCase(Right(mText, Len(mSeparator))) = UCase(mSeparator) Then
            RemoveLastSeparator = Trim(Left(mText, Len(mText) - Len(mSeparator)))
        End If
    End Function

    ''' <summary>
    ''' Returns the first column of the first row as text, "" when there are no rows, or "ERROR"
    ''' when the command or fill fails. The connection is opened before the Try, so a failure to
    ''' open reaches the caller as an exception.
    ''' </summary>
    Public Function SelectSQL_Access(ByVal mSQLText As String, Optional ByVal mDatabaze As String = "") As String
        Dim oleadapterACCESS As New OleDb.OleDbDataAdapter
        Dim mySelectQuery As String
        If mDatabaze = "" Then mDatabaze = Main.ConnString
        mySelectQuery = mSQLText
        SelectSQL_Access = ""
        Dim myConnection As OleDb.OleDbConnection
        Dim myDataset As DataSet
        Dim myDataadapter As OleDb.OleDbDataAdapter
        myConnection = New OleDb.OleDbConnection(mDatabaze)
        myConnection.Open()
        myDataset = New DataSet
        myDataadapter = New OleDb.OleDbDataAdapter
        Try
            myDataadapter.SelectCommand = New OleDb.OleDbCommand(mySelectQuery, myConnection)
            myDataadapter.Fill(myDataset)
            If myDataset.Tables(0).Rows.Count > 0 Then
                ' A database null turns into "" through DBNull.ToString, so it looks the same as
                ' an empty result. Any "¯" in the value is replaced with an apostrophe.
                SelectSQL_Access = ReplacedString(myDataset.Tables(0).Rows(0).Item(0).ToString, "¯", "'")
            Else
                SelectSQL_Access = ""
            End If
            myDataset.Dispose()
            myDataadapter.Dispose()
            myConnection.Close()
            oleadapterACCESS.Dispose()
        Catch
            ' The caught error becomes the marker "ERROR". The cleanup below repeats the success
            ' path so the connection is closed either way.
            If Err.Number <> 0 Then
                SelectSQL_Access = "ERROR"
                Err.Clear()
            End If
            myDataset.Dispose()
            myDataadapter.Dispose()
            myConnection.Close()
            oleadapterACCESS.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Returns the first column of every row. The array starts as {""}, so a query with no rows
    ''' yields one empty element rather than an empty array. Opening the connection is inside the
    ''' Try here, so that failure also ends in "ERROR".
    ''' </summary>
    Public Function SelectSQLArray_Access(ByVal mSQLText As String, Optional ByVal mDatabaze As String = "") As String()
        Dim oleadapterACCESS As New OleDb.OleDbDataAdapter
        If mDatabaze = "" Then mDatabaze = Main.ConnString
        Dim mI As Integer
        Dim mArray() As String = New String() {""}
        Dim mySelectQuery As String
        mySelectQuery = mSQLText

        Try
            Dim myDataset As DataSet
            Dim myConnection As OleDb.OleDbConnection
            Dim myDataadapter As OleDb.OleDbDataAdapter

            myConnection = New OleDb.OleDbConnection(mDatabaze)
            myConnection.Open()

            myDataset = New DataSet
            myDataadapter = New OleDb.OleDbDataAdapter
            myDataadapter.SelectCommand = New OleDb.OleDbCommand(mySelectQuery, myConnection)
            myDataadapter.Fill(myDataset)
            If myDataset.Tables(0).Rows.Count > 0 Then
                For mI = 0 To myDataset.Tables(0).Rows.Count - 1
                    ' The array grows by one slot per row; three rows give indices 0 to 2.
                    ReDim Preserve mArray(mI)
                    mArray(mI) = ReplacedString(myDataset.Tables(0).Rows(mI).Item(0).ToString, "¯", "'")
                Next
            End If
            myDataset.Dispose()
            myDataadapter.Dispose()
            myConnection.Close()
            oleadapterACCESS.Dispose()
        Catch
            If Err.Number <> 0 Then
                ' Only element 0 is overwritten with the marker.
                mArray(0) = "ERROR"
                Err.Clear()
            End If
        End Try
        SelectSQLArray_Access = mArray
    End Function

    ''' <summary>
    ''' Returns every column of every row as mResultArray(column, row). Rows form the last dimension
    ''' because ReDim Preserve can only resize the last dimension. Errors are not caught; they
    ''' propagate after Finally closes the reader and the connection.
    ''' </summary>
    Public Function SelectSQLArrayExpanded_Access(ByVal mSQLSelect As String, Optional ByVal mDatabaze As String = "") As String(,)
        If mDatabaze = "" Then mDatabaze = Main.ConnString

        ' Appends a terminating semicolon when one is missing.
        If Right(mSQLSelect, 1) <> ";" Then mSQLSelect = mSQLSelect & ";"

        'Pøipojení ke zvolené databázi
        Dim myConnection As OleDb.OleDbConnection
        myConnection = New OleDb.OleDbConnection(mDatabaze)
        myConnection.Open()

        Dim myOleDbCommand As New OleDb.OleDbCommand(mSQLSelect, myConnection)
        Dim myReader As OleDb.OleDbDataReader

        Try
            myReader = myOleDbCommand.ExecuteReader()

            Dim mSizeI As Integer = -1
            Dim mI As Integer
            Dim mResultArray(,) As String

            ' With no rows, this one-row shape is what gets returned, with every entry Nothing.
            ReDim mResultArray(myReader.FieldCount - 1, 0)

            'Naplnni pole daty
            While myReader.Read
                ' mSizeI starts at -1 so the first row lands in slot 0. Two rows of three fields
                ' end with bounds (2, 1).
                mSizeI += 1
                ReDim Preserve mResultArray(myReader.FieldCount - 1, mSizeI)
                For mI = 0 To myReader.FieldCount - 1
                    ' Null fields become "" through ToString.
                    mResultArray(mI, mSizeI) = myReader.Item(mI).ToString()
                Next
            End While

            SelectSQLArrayExpanded_Access = mResultArray
        Finally
            ' myReader is still Nothing when ExecuteReader threw, hence the check.
            If myReader IsNot Nothing Then myReader.Close()
            myConnection.Close()
            myReader = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns whatever Firebird.ExecuteSQLStmt returns. On an exception it returns "ERROR " plus
    ''' the description and the statement. SaveRecipe treats anything other than "OK" as failure.
    ''' </summary>
    Public Function ExecuteSQL(ByVal mSQLText As String, Optional ByVal mDatabaze As String = "") As String
        Dim mData As String = "OK"

        Try
            mData = Firebird.ExecuteSQLStmt(mSQLText, False)
        Catch
            If Err.Number <> 0 Then
                mData = "ERROR " & Err.Description & vbNewLine & mSQLText
                Err.Clear()
            End If
        End Try
        Return mData
    End Function

    ''' <summary>
    ''' Returns "OK" only when the recipe, its ingredients and the cleanup all succeeded. Any
    ''' earlier exit returns another value after showing a message box.
    ''' </summary>
    Public Function SaveRecipe() As String
        SaveRecipe = "ERR"
        Dim mI As Integer
        Dim mJ As Integer

        ' Holds the source paths of the main and author pictures that must be copied in; an empty
        ' entry means no copy is needed.
        Dim mArray() As String = New String(1) {}

        Dim mQueryText As String
        Dim mResult As String
        Dim mCashData As String
        Dim mArrayValue() As String
        Dim mIsNewRecipe As Boolean
        ' Full paths of superseded picture files, deleted only after the recipe row is saved.
        Dim mOldPicture() As String = New String() {"", ""}

        'nejprve se uloÌ receptura a pak teprve ing.
        mArray(0) = Main.CashRecipe.Picture
        ' A bare file name, or a path already inside the app's Main pictures folder, needs no
        ' copy. The stored name is then reduced to the last element LastSplit returns. An outside
        ' path such as "C:\x\p.jpg" is kept for copying.
        If InStr(mArray(0), "\") = 0 Or Left(mArray(0), Len(Main.App.Path & "\" & Main.App.PicturesPath & "\Main\")) = Main.App.Path & "\" & Main.App.PicturesPath & "\Main\" Then
            mArray(0) = ""
            mArrayValue = LastSplit(Main.CashRecipe.Picture, "\")
            Main.CashRecipe.Picture = mArrayValue(UBound(mArrayValue))
        End If
        mArray(1) = Main.CashRecipe.PictureAuthor
        ' Same rule for the author picture and the Author folder.
        If InStr(mArray(1), "\") = 0 Or Left(mArray(1), Len(Main.App.Path & "\" & Main.App.PicturesPath & "\Author\")) = Main.App.Path & "\" & Main.App.PicturesPath & "\Author\" Then
            mArray(1) = ""
            mArrayValue = LastSplit(Main.CashRecipe.PictureAuthor, "\")
            Main.CashRecipe.PictureAuthor = mArrayValue(UBound(mArrayValue))
        End If

        'zjistÌ se, jestli je receptura updatovanou receptur nebo se jedn· o novou recepturu
        If Main.CashRecipe.Id <> "" Then
            ' The recipe is new if it has no Id or its Id is not found in Recipe.
            mCashData = SelectSQL("SELECT rID FROM Recipe WHERE rID='" & Replace(Main.CashRecipe.Id, "'", "''") & "'")
            If mCashData = "" Then
                mIsNewRecipe = True
            Else
                mIsNewRecipe = False
            End If
        Else
            mIsNewRecipe = True
        End If

        ' The Id is generated only after newness is decided, so a generated Id always leads to an
        ' INSERT.
        If Main.CashRecipe.Id = "" Then Main.CashRecipe.Id = GenerCislo()

        ' Copied pictures are renamed to "<Id>.jpg". Main and author pictures share that name but
        ' live in different folders.
        If mArray(0) <> "" Then Main.CashRecipe.Picture = Main.CashRecipe.Id & ".jpg"
        If mArray(1) <> "" Then Main.CashRecipe.PictureAuthor = Main.CashRecipe.Id & ".jpg"

        'ovÏ¯Ì se, zda se receptura posÌlala na server
        If Not Main.App.EKAdmin Then
            If Main.CashRecipe.IsOnlineRecipe Then
                Main.CashRecipe.IsSending = True
            Else
                If mIsNewRecipe Then
                    Main.CashRecipe.IsSending = False
                End If
            End If
        End If

        ' An existing recipe is updated with rStatus forced to 1 and rOwner_ID left alone. A new
        ' one is inserted with rStatus 0 and the owner taken from Main.App.Ekucharka_ID.
        If Not mIsNewRecipe Then
            'Porovn· se zda se nezmÏnil pr· receptury
            'Odebere se star· p¯Ìloha, pokud se uû na nic neodkazuje
            mCashData = SelectSQL("SELECT rPicture FROM Recipe WHERE rID='" & Replace(Main.CashRecipe.Id, "'", "''") & "'")
            ' The old main picture is scheduled for deletion only when the row had one, it differs
            ' from the new name, and no other recipe refers to it. For example, if recipe 5 moves
            ' from "a.jpg" to "5.jpg" and no other row uses "a.jpg", then Main\a.jpg is removed.
            If mCashData <> "" And mCashData <> Main.CashRecipe.Picture And CInt(SelectSQL("SELECT count(*) FROM Recipe WHERE (NOT rID in ('" & Replace(Main.CashRecipe.Id, "'", "''") & "')) AND rPicture ='" & Replace(mCashData, "'", "''") & "'")) = 0 Then
                mOldPicture(0) = Main.App.Path & "\" & Main.App.PicturesPath & "\Main\" & mCashData
            End If

            'Porovn· se zda se nezmÏnil pr· receptury
            'Odebere se star· p¯Ìloha, pokud se uû na nic neodkazuje
            mCashData = SelectSQL("SELECT rPictureAuthor FROM Recipe WHERE rID='" & Replace(Main.CashRecipe.Id, "'", "''") & "'")
            ' Same check for the author picture.
            If mCashData <> "" And mCashData <> Main.CashRecipe.PictureAuthor And CInt(SelectSQL("SELECT count(*) FROM Recipe WHERE (NOT rID in ('" & Replace(Main.CashRecipe.Id, "'", "''") & "')) AND rPictureAuthor ='" & Replace(mCashData, "'", "''") & "'")) = 0 Then
                mOldPicture(1) = Main.App.Path & "\" & Main.App.PicturesPath & "\Author\" & mCashData
            End If

            'Upravuje se receptura
            mQueryText = "UPDATE Recipe SET " & _
                "rName=" & SaveField(Main.CashRecipe.Name, 0) & _
                ", rCategory_ID=" & SaveField(Main.CashRecipe.Category, 1) & _
                ", rStatus=1, " & _
                "rBodyCount=" & SaveField(Main.CashRecipe.BodyCount, 1) & _
                ", rUnit=" & SaveField(Main.CashRecipe.Unit, 0) & _
                ", rNoConversion=" & SaveField(Main.CashRecipe.IsNoConversion, 2) & _
                ", rRating=" & SaveField(Main.CashRecipe.Rating, 1) & _
                ", rTime=" & SaveField(Main.CashRecipe.Time, 1) & _
                ", rDifficulty=" & SaveField(Main.CashRecipe.Difficulty, 1) & _
                ", rVerifing=" & SaveField(Main.CashRecipe.IsVerifing, 2) & _
                ", rCheck=" & SaveField(Main.CashRecipe.IsCheck, 2) & _
                ", rIsErrorRecipe=" & SaveField(Main.CashRecipe.IsErrorRecipe, 2) & _
                ", rPicture=" & SaveField(Main.CashRecipe.Picture, 0) & _
                ", rNote=" & SaveField(Main.CashRecipe.Note, 0) & _
                ", rFavourite=" & SaveField(Main.CashRecipe.Favourite, 2) & _
                ", rIsBio=" & SaveField(Main.CashRecipe.IsBIO, 2) & _
                ", rDate=" & SaveField(Main.CashRecipe.Date_, 3) & _
                ", rActualNet=" & SaveField(Main.CashRecipe.IsActualNet, 2) & _
                ", rCountry_ID=" & SaveField(Main.CashRecipe.Country, 1) & _
                ", rUserItem1_ID=" & SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem1, 1), 1) & _
                ", rUserItem2_ID=" & SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem2, 2), 1) & _
                ", rUserItem3_ID=" & SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem3, 3), 1) & _
                ", rIsOnlineRecipe=" & SaveField(Main.CashRecipe.IsOnlineRecipe, 2) & _
                ", rSearchText=" & SaveField(Main.CashRecipe.SearchText, 0) & _
                ", rAuthor=" & SaveField(Main.CashRecipe.Author, 0) & _
                ", rPictureAuthor=" & SaveField(Main.CashRecipe.PictureAuthor, 0) & _
                ", rWww=" & SaveField(Main.CashRecipe.WWW, 0) & _
                ", rSubCategory_ID=" & SaveField(Main.CashRecipe.SubCategory, 1) & _
                ", rLanguage=" & SaveField(Main.CashRecipe.Language, 0) & _
                ", rProcedure=" & SaveField(Main.CashRecipe.Procedure, 0) & _
                ", rVideo=" & SaveField(Main.CashRecipe.Video, 0) & _
                ", rSending=" & SaveField(Main.CashRecipe.IsSending, 2)

            mQueryText = mQueryText & " WHERE rID='" & Replace(Main.CashRecipe.Id, "'", "''") & "'"
        Else
            'Uloûit nov˝ z·znam
            mQueryText = "INSERT INTO Recipe (" & _
                "rID, rName, rCategory_ID, rStatus, " & _
                "rOwner_ID, rBodyCount, rUnit, rNoConversion, rRating, " & _
                "rTime, rDifficulty, rVerifing, rCheck, rSending, rIsErrorRecipe, rPicture, " & _
                "rNote, rFavourite, rIsBio, rDate, rActualNet, rCountry_ID, " & _
                "rUserItem1_ID, rUserItem2_ID, rUserItem3_ID, rIsOnlineRecipe, " & _
                "rSearchText, rAuthor, rPictureAuthor, rWww," & _
                " rSubCategory_ID, rLanguage, rProcedure, rVideo) VALUES (" & _
                SaveField(Main.CashRecipe.Id, 0) & "," & _
                SaveField(Main.CashRecipe.Name, 0) & "," & _
                SaveField(Main.CashRecipe.Category, 1) & "," & _
                SaveField("0", 1) & "," & _
                SaveField(Main.App.Ekucharka_ID, 0) & "," & _
                SaveField(Main.CashRecipe.BodyCount, 1) & "," & _
                SaveField(Main.CashRecipe.Unit, 0) & "," & _
                SaveField(Main.CashRecipe.IsNoConversion, 2) & "," & _
                SaveField(Main.CashRecipe.Rating, 1) & "," & _
                SaveField(Main.CashRecipe.Time, 1) & "," & _
                SaveField(Main.CashRecipe.Difficulty, 1) & "," & _
                SaveField(Main.CashRecipe.IsVerifing, 2) & "," & _
                SaveField(Main.CashRecipe.IsCheck, 2) & "," & _
                SaveField(Main.CashRecipe.IsSending, 2) & "," & _
                SaveField(Main.CashRecipe.IsErrorRecipe, 2) & "," & _
                SaveField(Main.CashRecipe.Picture, 0) & "," & _
                SaveField(Main.CashRecipe.Note, 0) & "," & _
                SaveField(Main.CashRecipe.Favourite, 2) & "," & _
                SaveField(Main.CashRecipe.IsBIO, 2) & "," & _
                SaveField(Main.CashRecipe.Date_, 3) & "," & _
                SaveField(Main.CashRecipe.IsActualNet, 2) & "," & _
                SaveField(Main.CashRecipe.Country, 1) & "," & _
                SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem1, 1), 1) & "," & _
                SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem2, 2), 1) & "," & _
                SaveField(mConvertUserFieldToInt(Main.CashRecipe.UserItem3, 3), 1) & "," & _
                SaveField(Main.CashRecipe.IsOnlineRecipe, 2) & "," & _
                SaveField(Main.CashRecipe.SearchText, 0) & "," & _
                SaveField(Main.CashRecipe.Author, 0) & "," & _
                SaveField(Main.CashRecipe.PictureAuthor, 0) & "," & _
                SaveField(Main.CashRecipe.WWW, 0) & "," & _
                SaveField(Main.CashRecipe.SubCategory, 1) & "," & _
                SaveField(Main.CashRecipe.Language, 0) & "," & _
                SaveField(Main.CashRecipe.Procedure, 0) & "," & _
                SaveField(Main.CashRecipe.Video, 0) & ")"
        End If
        ' The recipe row is written first. If this fails, no files are deleted or copied and no
        ' ingredient is touched.
        mResult = ExecuteSQL(mQueryText)
        If mResult <> "OK" Then
            SaveRecipe = False
            MsgBox(Lng("EDR00042") & "!" & vbNewLine & Lng("EDR00043") & "." & vbNewLine & vbNewLine & mResult, MsgBoxStyle.Critical, Lng("ERR00012"))
            Exit Function
        End If
        ' Deleting only after a successful write means a failed save never loses the old picture.
        If mOldPicture(0) <> "" Then mRemoveFile(mOldPicture(0))
        If mOldPicture(1) <> "" Then mRemoveFile(mOldPicture(1))

        ' New pictures are copied under their new names only after the row that names them has
        ' been saved.
        If mArray(0) <> "" Or mArray(1) <> "" Then
            'Hlavn√≠ foto
            If mArray(0) <> "" Then SaveImage(mArray(0), Main.App.Path & "\" & Main.App.PicturesPath & "\Main\" & Main.CashRecipe.Picture, 350)
            'Obr·zek autora
            If mArray(1) <> "" Then SaveImage(mArray(1), Main.App.Path & "\" & Main.App.PicturesPath & "\Author\" & Main.CashRecipe.PictureAuthor, 150)
        End If

        'Ulo|it nebo upravit ingrediance
        'Pokud mID takov· ingredience neexistuje, tak se vytvo¯Ì
        Dim mSaveIngredience() As String = New String(0) {}
        ' Ingredient rows that are entirely blank and are not titles are skipped. mBodyCount
        ' numbers the kept rows from 1 for rList, so [A, blank, B] stores A as 1 and B as 2.
        mJ = -1
        mI = -1
        Dim mBodyCount As Integer = 0
        For mI = 0 To UBound(Main.CashRecipe.Ingredients_)
            If Not (Main.CashRecipe.Ingredients_(mI).Text = "" And Main.CashRecipe.Ingredients_(mI).IsTitle = False And Main.CashRecipe.Ingredients_(mI).Quantity = "" And Main.CashRecipe.Ingredients_(mI).Picture = "" And Main.CashRecipe.Ingredients_(mI).Unit = "") Then
                mBodyCount += 1
                mCashData = ""
                ' A lookup is made only for an existing id. A missing id gets a fresh number below
                ' and is always inserted.
                If Main.CashRecipe.Ingredients_(mI).id <> "" Then mCashData = SelectSQL("SELECT rID FROM Ingredients WHERE rID='" & Replace(Main.CashRecipe.Ingredients_(mI).id, "'", "''") & "'")
                If Main.CashRecipe.Ingredients_(mI).id = "" Then Main.CashRecipe.Ingredients_(mI).id = GenerCislo()

                mArray(0) = Main.CashRecipe.Ingredients_(mI).Picture
                ' Same copy rule as the recipe pictures, using the Ingredient folder. Here the
                ' name is not reduced to its last element when no copy is needed.
                If InStr(mArray(0), "\") = 0 Or Left(mArray(0), Len(Main.App.Path & "\" & Main.App.PicturesPath & "\Ingredient\")) = Main.App.Path & "\" & Main.App.PicturesPath & "\Ingredient\" Then
                    mArray(0) = ""
                End If
                If mArray(0) <> "" Then Main.CashRecipe.Ingredients_(mI).Picture = Main.CashRecipe.Ingredients_(mI).id & ".jpg"

                'Pokud ingredience neexistuje vytvo¯Ì se, jinak se provede update
                mQueryText = ""
                If mCashData <> "" Then
                    mQueryText = "UPDATE Ingredients SET " & _
                    "rRecipe_ID=" & SaveField(Main.CashRecipe.Id, 0) & ", rList=" & SaveField(CStr(mBodyCount), 1) & ", rCaption=" & SaveField(Main.CashRecipe.Ingredients_(mI).Text, 0) & ", " & _
                    "rQuantity=" & SaveField(Main.CashRecipe.Ingredients_(mI).Quantity, 1) & ", " & _
                    "rUnit=" & SaveField(Main.CashRecipe.Ingredients_(mI).Unit, 0) & ", rIsTitle=" & SaveField(Main.CashRecipe.Ingredients_(mI).IsTitle, 2) & ", " & _
                    "rPicture=" & SaveField(Main.CashRecipe.Ingredients_(mI).Picture, 0) & " " & _
                    "WHERE rID='" & Replace(Main.CashRecipe.Ingredients_(mI).id, "'", "''") & "'"
                Else
                    mQueryText = "INSERT INTO Ingredients (" & _
                    "rID, rRecipe_ID, rList, rCaption, rQuantity, " & _
                    "rUnit, rIsTitle, rPicture) " & _
                    "VALUES (" & _
                    SaveField(Main.CashRecipe.Ingredients_(mI).id, 0) & "," & _
                    SaveField(Main.CashRecipe.Id, 0) & "," & SaveField(CStr(mBodyCount), 1) & "," & SaveField(Main.CashRecipe.Ingredients_(mI).Text, 0) & "," & _
                    SaveField(Main.CashRecipe.Ingredients_(mI).Quantity, 1) & "," & _
                    SaveField(Main.CashRecipe.Ingredients_(mI).Unit, 0) & "," & SaveField(Main.CashRecipe.Ingredients_(mI).IsTitle, 2) & "," & _
                    SaveField(Main.CashRecipe.Ingredients_(mI).Picture, 0) & ")"
                End If
                ' A failure here leaves the recipe row and any earlier ingredients already saved.
                mResult = ExecuteSQL(mQueryText)
                If mResult <> "OK" Then
                    SaveRecipe = False
                    MsgBox(Lng("EDR00044") & "!" & vbNewLine & Lng("EDR00043") & "." & vbNewLine & vbNewLine & mResult, MsgBoxStyle.Critical, Lng("ERR00012"))

                    Exit Function
                End If

                If mArray(0) <> "" Then SaveImage(mArray(0), Main.App.Path & "\" & Main.App.PicturesPath & "\Ingredient\" & Main.CashRecipe.Ingredients_(mI).Picture, 350)

                ' Collects the ids of every kept ingredient for the cleanup below.
                mJ += 1
                ReDim Preserve mSaveIngredience(mJ)
                mSaveIngredience(mJ) = Main.CashRecipe.Ingredients_(mI).id
            End If
        Next

        'OdstranÏnÌ ingredianci, kterÈ jiû nejsou v recepturÏ pouûity
        mQueryText = "DELETE FROM Ingredients WHERE rRecipe_ID = " & SaveField(Main.CashRecipe.Id, 0) & " AND rID not in ("
        ' mSaveIngredience starts with one empty element, which the check skips.
        For mJ = 0 To UBound(mSaveIngredience)
            If mSaveIngredience(mJ) <> "" Then
                mQueryText = mQueryText & "'" & Replace(mSaveIngredience(mJ), "'", "''") & "', "
            End If
        Next
        ' Removes the trailing ", ", so "…not in ('a', 'b', " becomes "…not in ('a', 'b'" before
        ' the closing parenthesis.
        mQueryText = RemoveLastSeparator(mQueryText, ", ")
        mQueryText = mQueryText & ")"
        ' With no kept ids the list would be "()", so every ingredient of the recipe is deleted
        ' instead.
        If mQueryText <> "DELETE FROM Ingredients WHERE rRecipe_ID = " & SaveField(Main.CashRecipe.Id, 0) & " AND rID not in ()" Then
            mResult = ExecuteSQL(mQueryText)
        Else
            mResult = ExecuteSQL("DELETE FROM Ingredients WHERE rRecipe_ID = " & SaveField(Main.CashRecipe.Id, 0))
        End If
        If mResult <> "OK" Then
            SaveRecipe = False
            MsgBox(Lng("EDR00044") & "!" & vbNewLine & Lng("EDR00043") & "." & vbNewLine & vbNewLine & mResult, MsgBoxStyle.Critical, Lng("ERR00012"))
            Exit Function
        End If

        ' "OK" is reached only after the cleanup delete succeeded.
        SaveRecipe = "OK"
    End Function

End Module

' Keeps one shared Firebird connection, a shared DataSet and an array of data adapters indexed
' like the DataSet's tables, and wraps them in helpers the rest of the program calls by table
' number. The query and statement helpers first call OpenSQLConnection, which builds the
' connection string from the module's settings fields and reopens only when the connection is
' closed. RetrieveTableRecords must run for a table index before AddDataRow, PutCellData,
' GetCellData, DeleteDataRow or UpdateTableRecords use it, because it creates that table and its
' adapter. Edits stay in the DataSet until UpdateTableRecords writes one row state back. Errors
' are caught and reported through a message box, a False result or an "ERROR"-style text.
Imports FirebirdSql.Data.FirebirdClient
Imports System.IO

Module Firebird
    Public myConnection As New FbConnection
    Public myConnection2 As New FbConnection
    Public myDataSet As New DataSet
    ''' <summary>
    ''' One adapter per DataSet table index, grown by RetrieveTableRecords with ReDim Preserve; it
    ''' is Nothing until the first retrieval.
    ''' </summary>
    Public myDataAdapter As FbDataAdapter()
    ''' <summary>
    ''' Values queued for AddDataRow in column order; the VB Collection is 1-based, so item k+1 goes
    ''' into column k.
    ''' </summary>
    Public myCellCollection As New Collection
    ''' <summary>
    ''' Holds the last row touched by AddDataRow or PutCellData.
    ''' </summary>
    Public myWorkRow As DataRow
    ''' <summary>
    ''' While Embedded, DataSource and Password are not put into the connection string, and UserID
    ''' only by OpenSQLConnection.
    ''' </summary>
    Public ServerType As FbServerType = FbServerType.Embedded
    ''' <summary>
    ''' Used by OpenSQLConnection when no path is passed, and the only path CreateDatabase uses.
    ''' </summary>
    Public Database As String = ""
    Public DataSource As String = ""
    Public Password As String = "masterkey"
    Public UserID As String = "SYSDBA"
    Public CharsetDB As String = "WIN1250"
    '-------------------------------------------------------------------------------
    Public Function OpenSQLConnection(Optional ByVal DBPath As String = "") As Boolean
        Try
            If DBPath = "" Then DBPath = Database
            ' An open connection is reused as it is, so a different DBPath or changed settings
            ' take effect only after CloseSQLConnection.
            If myConnection.State = ConnectionState.Closed Then
                Dim sb As New FbConnectionStringBuilder
                If ServerType <> FbServerType.Embedded Then
                    sb.DataSource = DataSource
                    sb.Password = Password
                    sb.UserID = UserID
                    sb.Port = 3050
                End If
                ' FirebirdClient needs a user name even when embedded.
                sb.UserID = UserID
                ' With pooling off, Close ends the physical connection instead of returning it to
                ' a pool.
                sb.Pooling = False
                ' The native library takes the path as it stands, so it gets the system's separator.
                sb.Database = DBPath.Replace("\"c, Path.DirectorySeparatorChar)
                sb.Charset = CharsetDB
                sb.ConnectionLifeTime = 30
                sb.ServerType = ServerType
                sb.Dialect = 3
                myDataSet.Locale = Globalization.CultureInfo.InvariantCulture
                ' Compared before the assignment so the reset below can tell a new database or
                ' setting apart from reopening the same one.
                Dim myNewTarget As Boolean = myConnection.ConnectionString <> sb.ToString
                myConnection.ConnectionString = sb.ToString
                If sb IsNot Nothing Then sb = Nothing

                myConnection.Open()
                ' Runs only when the connection was just opened with different settings, so all
                ' tables are dropped and table indexes start again from 0.
                If myNewTarget Then myDataSet.Reset()
            End If
            ' Also True when the connection was already open and nothing was done.
            Return (True)

        Catch ex As Exception
            ' The cause is shown to the user, and callers see only False.
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function
    '------------------------------------------------------------
    Public Function CreateDatabase() As Boolean
        Try
            ' Declared As Object, so the property assignments below are late bound.
            Dim sb As Object = New FbConnectionStringBuilder
            ' Unlike OpenSQLConnection, the path keeps its separators and no UserID is set while
            ' embedded.
            If ServerType <> FbServerType.Embedded Then
                sb.DataSource = DataSource
                sb.Password = Password
                sb.UserID = UserID
                sb.Port = 3050
            End If
            sb.Pooling = False
            sb.Database = Database
            sb.Charset = CharsetDB
            sb.ServerType = ServerType
            FbConnection.CreateDatabase(sb.ToString)
            If sb IsNot Nothing Then sb = Nothing

            Return (True)
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function
    '-------------------------------------------------------------------------------
    Public Sub CloseSQLConnection()
        If myConnection.State = ConnectionState.Open Then myConnection.Close()
    End Sub
    '-------------------------------------------------------------------------------
    Public Sub DisposeDAL()
        ' Leaves the adapters, DataSet, connection and cell collection set to Nothing; nothing in
        ' this module creates them again.
        If Not myDataAdapter Is Nothing Then
            ' UBound gives the highest table index retrieved so far.
            For i As Short = 0 To UBound(myDataAdapter)
                myDataAdapter(i).Dispose()
                myDataAdapter(i) = Nothing
            Next
            myDataAdapter = Nothing
        End If
        If Not myDataSet Is Nothing Then
            myDataSet.Dispose()
            myDataSet = Nothing
        End If
        If Not myConnection Is Nothing Then
            myConnection.Dispose()
            myConnection = Nothing
        End If
        myCellCollection = Nothing
    End Sub
    '-------------------------------------------------------------------------------
    Public Function ExecuteSQLStmt(ByVal sSQL As String, _
    Optional ByVal Disconnect As Boolean = False) As String

        ' Returns "OK" or an "ERROR" text carrying the statement instead of raising; the
        ' connection stays open unless Disconnect is True.
        If OpenSQLConnection() Then
            Dim myCommand As New FbCommand(sSQL, myConnection)
            Try
                myCommand.ExecuteNonQuery()
                ExecuteSQLStmt = "OK"
            Catch ex As Exception
                ExecuteSQLStmt = "ERROR " & Err.Description & vbNewLine & sSQL
            Finally
                If Disconnect Then CloseSQLConnection()
                If Not myCommand Is Nothing Then myCommand.Dispose()
                myCommand = Nothing
            End Try
        Else
            ' Reached when OpenSQLConnection returned False, which has already shown its own
            ' message.
            Return ("ERROR " & Err.Description & vbNewLine & sSQL)

        End If
    End Function
    '-------------------------------------------------------------------------------
    Public Function StreamDataIntoControl(ByVal sSQL As String, _
    ByVal Col As Short, ByVal myControl As Object, _
    Optional ByVal Disconnect As Boolean = False) As Boolean

        ' myControl is late bound and needs an Items collection with Clear and Add; if the
        ' connection cannot open, nothing is assigned and the function returns its default False.
        If OpenSQLConnection() Then
            Dim myCommand As New FbCommand(sSQL, myConnection)
            Dim myReader As FbDataReader = Nothing
            Try
                myReader = myCommand.ExecuteReader
                ' Cleared only after ExecuteReader succeeds, so a failing statement leaves the old
                ' items in place.
                myControl.Items.Clear()
                Do While myReader.Read
                    myControl.Items.Add(myReader.Item(Col).ToString)
                Loop
                If Not myReader Is Nothing Then
                    myReader.Close()
                    myReader = Nothing
                End If
                StreamDataIntoControl = True
            Catch ex As Exception
                MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                StreamDataIntoControl = False
            Finally
                ' Covers a failure inside the read loop; on success myReader is already Nothing
                ' here.
                If Not myReader Is Nothing Then myReader.Close()
                If Disconnect Then CloseSQLConnection()
                If Not myCommand Is Nothing Then myCommand.Dispose()
                myCommand = Nothing
            End Try
        End If
    End Function
    '-------------------------------------------------------------------------------
    Public Function RetrieveTableRecords(ByVal TableIndex As Byte, _
    ByVal sSQL As String, Optional ByVal myControl As Object = Nothing, _
    Optional ByVal Disconnect As Boolean = False) As Boolean

        If OpenSQLConnection() Then
            Try
                ' Each new index adds just one table, so indexes must be used in order: with 2
                ' tables, index 2 adds a third, but index 4 adds one table and then Tables(4)
                ' throws into the Catch.
                If TableIndex + 1 > myDataSet.Tables.Count Then
                    ReDim Preserve myDataAdapter(TableIndex)
                    myDataSet.Tables.Add()
                End If
                ' Clear keeps the columns but drops the old rows, including any edits not yet sent
                ' by UpdateTableRecords.
                myDataSet.Tables(TableIndex).Clear()
                ' The adapter for this index is replaced on each call; UpdateTableRecords builds
                ' its commands from this SELECT.
                myDataAdapter(TableIndex) = New FbDataAdapter(sSQL, myConnection)
                myDataAdapter(TableIndex).Fill(myDataSet.Tables(TableIndex))
                If Disconnect Then CloseSQLConnection()
                ' Bound after Fill, so the control shows the loaded rows.
                If myControl Is Nothing = False Then myControl.DataSource = myDataSet.Tables(TableIndex)

                RetrieveTableRecords = True
            Catch ex As Exception
                MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                RetrieveTableRecords = False
            End Try

        Else
            Return (False)
        End If
    End Function
    '-------------------------------------------------------------------------------
    Public Function UpdateTableRecords(ByVal TableIndex As Byte, _
    ByVal State As DataRowState) As Boolean

        Dim myChanges As DataTable
        ' FbCommandBuilder derives its commands from the adapter's SELECT, so RetrieveTableRecords
        ' must have run for this index.
        Dim myCommand As New FbCommandBuilder(myDataAdapter(TableIndex))
        'retrieve only a modified copy of the dataset containing restricted rowstates.
        myChanges = myDataSet.Tables(TableIndex).GetChanges(State)

        Try
            ' No pending rows in this state counts as success; the Finally still disposes the
            ' builder.
            If myChanges Is Nothing Then Return (True)
            '// Insert a new command depending on User request
            Select Case State
                Case DataRowState.Added
                    myDataAdapter(TableIndex).InsertCommand = myCommand.GetInsertCommand
                Case DataRowState.Deleted
                    myDataAdapter(TableIndex).DeleteCommand = myCommand.GetDeleteCommand
                Case DataRowState.Modified
                    myDataAdapter(TableIndex).UpdateCommand = myCommand.GetUpdateCommand
            End Select
            ' Update is given the copy, so rows in the DataSet itself keep their state until the
            ' loop below.
            myDataAdapter(TableIndex).Update(myChanges)
            ' Runs only on rows in the requested state, so rows pending in other states are kept
            ' for a later call.
            For Each myRow As DataRow In myDataSet.Tables(TableIndex).Select("", "", CType(State, DataViewRowState))
                myRow.AcceptChanges()
            Next

            UpdateTableRecords = True
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            UpdateTableRecords = False
        Finally
            If Not myCommand Is Nothing Then myCommand.Dispose()
            If Not myChanges Is Nothing Then
                myChanges.Dispose()
                myChanges = Nothing
            End If
        End Try
    End Function
    '-------------------------------------------------------------------------------
    Public Function AddDataRow(ByVal TableIndex As Byte) As Boolean
        ' The new row stays Added until UpdateTableRecords is called with DataRowState.Added.
        Dim myTable As DataTable
        Try
            myTable = myDataSet.Tables(TableIndex)
            myWorkRow = myTable.NewRow
            For myCIndex As Short = 0 To myCellCollection.Count - 1
                myWorkRow(myCIndex) = myCellCollection(myCIndex + 1)
            Next
            ' The queue is emptied before Rows.Add, so if the add fails the queued values are
            ' already gone.
            myCellCollection.Clear()
            myTable.Rows.Add(myWorkRow)

            Return (True)
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            AddDataRow = False
        End Try
    End Function
    '-------------------------------------------------------------------------------
    Public Function DeleteDataRow(ByVal TableIndex As Byte, ByVal Row As Short) As Boolean
        Try
            ' Delete marks a saved row as Deleted, to be sent by UpdateTableRecords with
            ' DataRowState.Deleted; a row that is still Added is removed at once instead.
            Firebird.myDataSet.Tables(TableIndex).Rows(Row).Delete()

            Return (True)
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            DeleteDataRow = False
        End Try
    End Function
    '-------------------------------------------------------------------------------
    Public Function GetCellData(ByVal TableIndex As Byte, ByVal Row As Short, _
    ByVal Col As Short) As Object

        Try
            ' Returns the raw cell value, which may be DBNull; on a bad index it returns the text
            ' "error" after the message.
            Return Firebird.myDataSet.Tables(TableIndex).Rows(Row).Item(Col)
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return "error"
        End Try

    End Function
    '-------------------------------------------------------------------------------
    Public Function PutCellData(ByVal TableIndex As Byte, ByVal Row As Short, _
    ByVal Col As Short, ByVal NewData As Object) As Boolean

        Try
            ' An Unchanged row becomes Modified here and is sent by UpdateTableRecords with
            ' DataRowState.Modified.
            myWorkRow = myDataSet.Tables(TableIndex).Rows(Row)
            myWorkRow(Col) = NewData
            Return (True)
        Catch ex As Exception
            MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End Try
    End Function
    '-------------------------------------------------------------------------------
    Public Function ImportData(ByVal sSql As String, _
    ByVal Filename As String, _
    Optional ByVal Delimiter As String = ";", _
    Optional ByVal Disconnect As Boolean = False) As Boolean

        ' Each line of the file becomes one INSERT: sSql must hold the statement up to VALUES, and
        ' the fields go in as parameters @p0, @p1 and onward.
        If File.Exists(Filename) = True Then

            If OpenSQLConnection() Then

                Dim myReader As New StreamReader(Filename, Main.EncodeWin)
                Dim myCommand As New FbCommand()

                Try
                    Dim s As String
                    myCommand.Connection = myConnection

                    Do Until myReader.Peek = -1

                        ' The line is passed through ReplacedString with vbTab and "," before it
                        ' is split on commas.
                        s = ReplacedString(myReader.ReadLine, vbTab, ",")
                        Dim Words() As String = Split(s, ",")
                        s = ""
                        myCommand.Parameters.Clear()
                        For i As Integer = 0 To UBound(Words)
                            ' Fields 1, 2, 4 and 5 keep their spaces while all others are trimmed;
                            ' for "7, ab ,x" the parameters become "7", " ab " and "x".
                            If i = 1 Or i = 2 Or i = 4 Or i = 5 Then
                                'string hodnota
                                myCommand.Parameters.AddWithValue("@p" & i, Words(i))
                            Else
                                'číselná hodnota
                                myCommand.Parameters.AddWithValue("@p" & i, Trim(Words(i)))
                            End If
                            s = s & "@p" & i & ","
                        Next
                        ' Drops the trailing comma, so a three-field line gives " VALUES
                        ' (@p0,@p1,@p2)".
                        s = Left(s, Len(s) - 1)
                        s = " VALUES (" & s & ")"
                        myCommand.CommandText = sSql & s
                        ' A failing line ends the import at that point and the function returns
                        ' False.
                        myCommand.ExecuteNonQuery()
                    Loop
                    Return (True)
                Catch ex As Exception
                    MessageBox.Show("An error has occured!" & vbNewLine & vbNewLine & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Return (False)
                Finally
                    If Disconnect Then CloseSQLConnection()
                    If Not myCommand Is Nothing Then myCommand.Dispose()
                    myCommand = Nothing
                    If Not myReader Is Nothing Then
                        myReader.Close()
                        myReader.Dispose()
                        myReader = Nothing
                    End If
                End Try
            Else
                ' OpenSQLConnection has already shown its own message.
                Return (False)
            End If
        Else
            MessageBox.Show("File does not exist!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return (False)
        End If
    End Function
    '-------------------------------------------------------------------------------
    Public Function SelectSQL(ByVal mSQLText As String) As String

        ' Returns the first column of the first row, trimmed and passed through ReplacedString
        ' with "¯" and "'"; it returns "" when there is no row and "ERROR" on any failure, with no
        ' message.
        If OpenSQLConnection() Then

            Dim myCommand As New FbCommand(mSQLText, myConnection)
            Try
                Dim myReader As FbDataReader = myCommand.ExecuteReader
                If myReader.Read Then
                    SelectSQL = ReplacedString(Trim(myReader.Item(0).ToString), "¯", "'")
                Else
                    SelectSQL = ""
                End If

                If Not myReader Is Nothing Then
                    myReader.Close()
                    myReader = Nothing
                End If
            Catch ex As Exception
                SelectSQL = "ERROR"
                Err.Clear()
            Finally
                If Not myCommand Is Nothing Then myCommand.Dispose()
                myCommand = Nothing
            End Try
        Else
            Return ("ERROR")
        End If
    End Function
    '-------------------------------------------------------------------------------
    Public Function SelectSQLArray(ByVal mSQLText As String) As String()
        ' Returns one string per row from the first column; with no rows the result is one element
        ' holding "", and on failure element 0 becomes "ERROR" while later rows already read stay.
        Dim i As Integer
        Dim Words(0) As String
        Words(0) = ""
        If OpenSQLConnection() Then

            Dim myCommand As New FbCommand(mSQLText, myConnection)
            Try
                Dim myReader As FbDataReader = myCommand.ExecuteReader
                i = 0
                Do While myReader.Read
                    ' The array grows by one element per row read.
                    ReDim Preserve Words(i)
                    Words(i) = ReplacedString(Trim(myReader.Item(0).ToString), "¯", "'")
                    i = i + 1
                Loop
                If Not myReader Is Nothing Then
                    myReader.Close()
                    myReader = Nothing
                End If
            Catch ex As Exception
                Words(0) = "ERROR"
            Finally
                If Not myCommand Is Nothing Then myCommand.Dispose()
                myCommand = Nothing
            End Try
        Else
            Words(0) = "ERROR"
        End If
        Return (Words)
    End Function
    '-------------------------------------------------------------------------------
    Public Function SelectSQLArrayExpanded(ByVal mSQLSelect As String) As String(,)
        ' Sizes the grid first from the statement text, so it must start with "SELECT " and
        ' contain an upper-case FROM. For "SELECT a, b FROM t", InStr gives 13, Left keeps 11
        ' characters, Right drops the first 7 to leave "a, b", and Split yields UBound 1.
        Dim i As Integer = InStr(mSQLSelect, "FROM")
        Dim s As String = Left(mSQLSelect, i - 2)
        s = Right(s, (Len(s) - 7))
        Dim j(,) As String
        i = UBound(Split(s, ","))
        ReDim j(i, 0)

        ' If the connection cannot open, the grid sized from the text is returned with one entry
        ' per listed column and a single empty row.
        If OpenSQLConnection() Then

            If Strings.Right(mSQLSelect, 1) <> ";" Then mSQLSelect = mSQLSelect & ";"
            Dim myCommand As New FbCommand(mSQLSelect, myConnection)
            Dim myReader As FbDataReader = Nothing
            Try
                myReader = myCommand.ExecuteReader
                i = myReader.FieldCount - 1
                ' Sized again from the reader, so the size taken from the text only survives when
                ' the connection or ExecuteReader fails.
                ReDim j(i, 0)
                Dim cnt As Long = -1
                Do While myReader.Read
                    cnt = cnt + 1
                    ' ReDim Preserve can grow only the last dimension, which is why rows are the
                    ' second index: j(column, row).
                    ReDim Preserve j(i, cnt)
                    ' j has one column per reader field, as sized after ExecuteReader.
                    For ri As Integer = 0 To myReader.FieldCount - 1
                        j(ri, cnt) = ReplacedString(Trim(myReader.Item(ri).ToString), "¯", "'")
                    Next
                Loop
                If Not myReader Is Nothing Then
                    myReader.Close()
                    myReader = Nothing
                End If
            Catch ex As Exception
                ' On failure the grid becomes one empty row sized by whatever i last held: the
                ' field count if the reader opened, otherwise the count from the text.
                ReDim j(i, 0)
            Finally
                If Not myReader Is Nothing Then myReader.Close()
                If Not myCommand Is Nothing Then myCommand.Dispose()
                myCommand = Nothing
            End Try
        End If
        ' With no rows the grid still holds one row of Nothing entries.
        Return (j)
    End Function
End Module

' Migrates the user's recipe database to the current data version, keeping a dated backup and a
' temporary copy of the old file. mUpdateDatabase backs up data.dnk, copies it to Temp\Tmp1, and
' replaces data.dnk with a copy of data.int. It then reads the old file's version with
' mUpdateVersionDatabase and either restores the old file or empties the new one's data tables.
' Depending on the version, it refills them with UpdateDB_Access_Older or UpdateDB_Access, which
' read the old file through ConnString2 and write through ExecuteSQL. Progress is shown on FInfo
' throughout, and a successful run stamps the new version and restarts the application.
Imports System.Data.OleDb
Imports System.IO

Module UpdateDatabase

    Public Function mUpdateDatabase() As Boolean
        ' NoError becomes the return value; branches that restore the old file or reject its
        ' version set it to False.
        Dim mDatabaseFile As String, mTabel(1, 0) As String, NoError As Boolean = True, mOldTabel() As String
        Dim mError As Integer = 0, mUpdateError As Boolean = False
        With FInfo
            .FProgress.Value = 0
            .Show()
            .FInfoText.Text = Lng("DAT00022") & "..."
            .Refresh()
            mDatabaseFile = App.Path & "\data.dnk"
            ' The backup name is Backup\ plus the current date as yyyy-MM-dd, followed by whatever
            ' FindFreeFileNumber returns for that prefix, so several backups on one day get
            ' distinct names.
            File.Copy(mDatabaseFile, App.Path & "\Backup\" & Format(Now, "yyyy-MM-dd") & FindFreeFileNumber(App.Path & "\Backup\" & Format(Now, "yyyy-MM-dd"), ".dnk") & ".dnk")
            ClearDirectory(App.Path & "\Temp\Tmp1")
            ' The old database survives as Temp\Tmp1\data.dnk, which the version check and later
            ' reads use. The error branches move this copy back over data.dnk to undo the swap.
            File.Copy(App.Path & "\data.dnk", App.Path & "\Temp\Tmp1\data.dnk")
            If File.Exists(App.Path & "\data.dnk") Then File.Delete(App.Path & "\data.dnk")
            ' From here on data.dnk is a copy of data.int, and the old rows are copied into it
            ' afterwards.
            File.Copy(App.Path & "\data.int", App.Path & "\data.dnk")
            Dim mVersion As Integer
            ' Row 0 of mTabel holds a target table name and row 1 a key column. When the key is
            ' non-empty, the copy routines delete any existing target row whose key equals the
            ' incoming row's first value before inserting it. An empty key means a plain insert.
            ReDim mTabel(1, 12)
            mTabel(0, 0) = "DownloadedPacks" : mTabel(1, 0) = ""
            mTabel(0, 1) = "Settings" : mTabel(1, 1) = "NameN"
            mTabel(0, 2) = "SettingsExtended" : mTabel(1, 2) = "NameN"
            mTabel(0, 3) = "UserFields" : mTabel(1, 3) = ""
            mTabel(0, 4) = "Www" : mTabel(1, 4) = "rID"
            mTabel(0, 5) = "Recipe" : mTabel(1, 5) = ""
            mTabel(0, 6) = "Ingredients" : mTabel(1, 6) = ""
            mTabel(0, 7) = "Callendar" : mTabel(1, 7) = ""
            mTabel(0, 8) = "QuantityRecipe" : mTabel(1, 8) = "Caption"
            mTabel(0, 9) = "Activation" : mTabel(1, 9) = ""
            mTabel(0, 10) = "ShoppingList" : mTabel(1, 10) = ""
            mTabel(0, 11) = "ShoppingListRows" : mTabel(1, 11) = ""
            mTabel(0, 12) = "Conversion" : mTabel(1, 12) = ""
            ' Each index of mOldTabel pairs with the same column of mTabel and names the old table
            ' that feeds it. An empty entry means UpdateDB_Access_Older copies nothing into that
            ' table.
            ReDim mOldTabel(12)
            mOldTabel(0) = "NetRecept" : mOldTabel(1) = ""
            mOldTabel(2) = "" : mOldTabel(3) = "UzivPolozky"
            mOldTabel(4) = "Web" : mOldTabel(5) = ""
            mOldTabel(6) = "" : mOldTabel(7) = ""
            mOldTabel(8) = "" : mOldTabel(9) = ""
            mOldTabel(10) = "" : mOldTabel(11) = ""
            mOldTabel(12) = "Konverze"
            mVersion = 0
            .FInfoText.Text = Lng("DAT00023") & "..."
            .Refresh()
            ' Any failure to read a version gives 0, which falls into the first branch below.
            mVersion = mUpdateVersionDatabase(App.Path & "\Temp\Tmp1\data.dnk")
            If mVersion < 1 Then
                MsgBox(Lng("DAT00005") & "!" & vbCrLf & Lng("DAT00006") & "." & vbCrLf & vbCrLf & Lng("DAT00007") & ".", MsgBoxStyle.Critical, Lng("DAT00008"))
                NoError = False
            ElseIf mVersion < 20 Then
                MsgBox(Lng("DAT00026") & "!" & vbCrLf & Lng("DAT00027") & "." & vbCrLf & vbCrLf & Lng("DAT00007") & ".", MsgBoxStyle.Critical, Lng("DAT00008"))
                NoError = False
                File.Delete(App.Path & "\data.dnk")
                File.Move(App.Path & "\Temp\Tmp1\data.dnk", App.Path & "\data.dnk")
                MsgBox(Lng("ERR00028") & ".", MsgBoxStyle.Information, Lng("ERR00028"))
                Application.Exit()
            Else
                .FProgress.Value = 0
                .FInfoText.Text = Lng("DAT00004") & "..."
                .Refresh()
                ' Settings is not among the tables emptied here. Its rows must stay so that the
                ' later UPDATE statements on Settings find rows to change.
                OpenSQLConnection("")
                ExecuteSQL("DELETE FROM Recipe", ConnString)
                ExecuteSQL("DELETE FROM Ingredients", ConnString)
                ExecuteSQL("DELETE FROM DownloadedPacks", ConnString)
                ExecuteSQL("DELETE FROM UserFields", ConnString)
                ExecuteSQL("DELETE FROM Conversion", ConnString)
                ExecuteSQL("DELETE FROM DownloadedPacks", ConnString)
                ExecuteSQL("DELETE FROM ShoppingList", ConnString)
                ExecuteSQL("DELETE FROM ShoppingListRows", ConnString)
                .FInfoText.Text = Lng("DAT00003") & "..."
                .Refresh()
                ' Versions 20 to 22 go through UpdateDB_Access. A version of 23 or more copies
                ' nothing here and only checks that the file is not newer than App.DataVersion.
                Select Case mVersion
                    Case Is < 20
                        UpdateDB_Access_Older(mTabel, mOldTabel)
                    Case Is < 23
                        UpdateDB_Access(mTabel, mOldTabel)
                    Case Else
                        ' A file newer than the program restores the old data.dnk. Exit Function
                        ' then returns the function's default value, False, instead of reaching
                        ' the Return below.
                        If mVersion > App.DataVersion Then
                            MsgBox(Lng("DAT00010") & "!" & vbCrLf & Lng("DAT00011") & "." & vbCrLf & vbCrLf & Lng("DAT00012") & ": " & "http://www.recipes-download.example/update", MsgBoxStyle.Critical, Lng("ERR00011"))
                            NoError = False
                            CloseSQLConnection()
                            File.Delete(App.Path & "\data.dnk")
                            File.Move(App.Path & "\Temp\Tmp1\data.dnk", App.Path & "\data.dnk")
                            .Close()
                            Exit Function
                        End If
                End Select
                .FInfoText.Text = Lng("DAT00020") & "..."
                .Refresh()
                ' Recipes with no date, stored as rDate 0, receive today's date through
                ' eDateToInteger.
                ExecuteSQL("UPDATE Recipe SET rDate=" & eDateToInteger(Now) & " WHERE rDate = 0;", "")
                ' Stamping eDataVersion with App.DataVersion makes the next version check see the
                ' current version.
                ExecuteSQL("UPDATE Settings SET ValueN = '" & App.DataVersion & "' WHERE NameN = 'eDataVersion'", "")
                ' Writing 0 to the databaseupdate key in eKucharka.ini records that the update has
                ' been done.
                SetINIFile(App.Path & "\eKucharka.ini", "databaseupdate", "0")
                .FInfoText.Text = Lng("DAT00021") & "..."
                .Refresh()
                .Close()
                FMain.Refresh()
                MsgBox(Lng("DAT00018") & "." & vbCrLf & Lng("DAT00019") & ".", MsgBoxStyle.Information, Lng("ERR00015"))
                ' This reports and clears any error still held in the VB Err object before
                ' restarting.
                If Err.Number <> 0 Then
                    MsgBox("V programu došlo k následující chybě: " & Err.Description & " (" & Err.LastDllError & ")", MsgBoxStyle.Critical, "Chyba programu")
                    Err.Clear()
                End If
                CloseSQLConnection()
                ' Application.Restart starts the shutdown, yet execution still reaches Return
                ' NoError, which is True on this path.
                Application.Restart()
            End If
        End With
        Return NoError
    End Function

    ''' <summary>
    ''' Update_AccessDB chooses between reading the version from the file as an Access database and
    ''' reading it through the SQL connection helpers. Both routes yield 0 when the value is
    ''' missing, empty or not numeric.
    ''' </summary>
    Public Function mUpdateVersionDatabase(ByVal mPathDatabase As String) As Integer
        Dim mVersion As Integer = 0

        If Update_AccessDB Then
            mVersion = mUpdateVersionDatabaseAccess(mPathDatabase)
        Else
            ' If the connection cannot be opened, the version stays 0.
            If OpenSQLConnection(mPathDatabase) Then
                Dim mValue As String
                mValue = SelectSQL("SELECT ValueN FROM Settings WHERE NameN='eDataVersion'")
                If mValue <> "" Then
                    If IsNumeric(mValue) Then mVersion = CInt(mValue)
                End If
                CloseSQLConnection()
            End If
        End If

        Return mVersion
    End Function

  ''' <summary>
  ''' The old settings table Nastaveni with key DatoveCislo is tried first. Only when
  ''' SelectSQL_Access returns the literal "ERROR" does it fall back to Settings with key
  ''' eDataVersion.
  ''' </summary>
  Public Function mUpdateVersionDatabaseAccess(ByVal mPathDatabase As String) As Integer
    Dim mValue As String
    Dim mVersion As Integer = 0
    ' ConnString2 is shared module state. UpdateDB_Access_Older and UpdateDB_Access later read
    ' through it, so they rely on this method having been called with the old file's path.
    ConnString2 = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & mPathDatabase & "; Jet OLEDB:Database Password=YOUR_DATABASE_PASSWORD;"
    mValue = AuxiliaryFunction.SelectSQL_Access("SELECT ValueN FROM Nastaveni WHERE NameN='DatoveCislo'", ConnString2)
    If (mValue = "ERROR") Then
            mValue = AuxiliaryFunction.SelectSQL_Access("SELECT ValueN FROM Settings WHERE NameN='eDataVersion'", ConnString2)
            If (mValue <> "") Then
                ' If the fallback query also fails, its "ERROR" result is not numeric and the
                ' version stays 0.
                If IsNumeric(mValue) Then mVersion = CInt(mValue)
            End If
    ElseIf IsNumeric(mValue) Then
        mVersion = CInt(mValue)
    End If
    Return mVersion
  End Function

  ''' <summary>
  ''' Converts the oldest schema. Recipes are copied row by row through eQuickSaveRecipe with
  ''' ingredients re-parsed, picture files are moved into a Main subfolder, selected old tables are
  ''' mapped column by column, and old settings are carried over. All reads go through ConnString2,
  ''' and writes go through ExecuteSQL.
  ''' </summary>
  Public Sub UpdateDB_Access_Older(ByVal mTabel(,) As String, ByVal mOldTabel() As String)
    Dim mReader As OleDbDataReader, mDelRecept As Long, mIndex As Integer
    Dim mError As Integer, mTic2 As Long
    Dim mSettingNames(), mOldSettingNames(), mFields(), mIngredientsFields() As String
    Dim mTic As Long = 0
    Dim mResult, mStringSQL, mRecipeSQL As String
    Dim mMessage As String, FieldHeader() As FieldHeader, mTabelName2 As String
    Dim mTemp2(), mTemp() As String
    Dim mIngredients(,), mTemp3(,) As String
    Dim mUserItems, mIngredient, mRow, mColumn, mTabelIndex As Integer, mHasRow As Boolean
    Dim mNewValue(2) As String, mColumnMap(1, 0) As String
    Dim mDataAdapter As New OleDbDataAdapter, mFieldDef(30, 0) As String
    Dim MyConn As OleDbConnection = New OleDbConnection(ConnString2)
    Dim MyFile() As System.IO.FileInfo, MyFolder As DirectoryInfo

    With FInfo
      .FProgress.Value = 0
      .FInfoText.Text = Lng("DAT00004") & "..."
      .Refresh()
      ExecuteSQL("DELETE FROM Recipe", ConnString)
      ExecuteSQL("DELETE FROM Ingredients", ConnString)
      ExecuteSQL("DELETE FROM DownloadedPacks", ConnString)
      ExecuteSQL("DELETE FROM UserFields", ConnString)
      ExecuteSQL("DELETE FROM Conversion", ConnString)
      ExecuteSQL("DELETE FROM DownloadedPacks", ConnString)
      ExecuteSQL("DELETE FROM ShoppingList", ConnString)
      ExecuteSQL("DELETE FROM ShoppingListRows", ConnString)
      .FInfoText.Text = Lng("DAT00003") & "..."
      .Refresh()

      'Nacitani nastaven, nakopirovani prislusnych souboru a zadani prislusnych udaju do nastaveni.
      mTemp2 = Split("EKucharka.ico,EKucharkaCZ.chm,progres.gif", ",")
      ' The three listed files are deleted from the application folder if present.
      For mIndex = 0 To UBound(mTemp2)
        If File.Exists(App.Path & "\" & mTemp2(mIndex)) Then File.Delete(App.Path & "\" & mTemp2(mIndex))
      Next

      ' The new ID joins GetMAC, GenerCislo and the year, with the month and day each passed
      ' through DoplnZnak with "0" and width 2.
      App.Ekucharka_ID = GetMAC() & GenerCislo() & Year(Now) & DoplnZnak(Month(Now), "0", 2) & DoplnZnak(DateAndTime.Day(Now), "0", 2)

      mMessage = SelectSQL_Access("SELECT Count(ID) FROM Recepty;", ConnString2)
      If IsNumeric(mMessage) Then mTic += CInt(mMessage)
      mMessage = SelectSQL_Access("SELECT Count(Nazev) FROM Konverze;", ConnString2)
      If IsNumeric(mMessage) Then mTic += CInt(mMessage)
      mMessage = SelectSQL_Access("SELECT Count(NameR) FROM NetRecept;", ConnString2)
      If IsNumeric(mMessage) Then mTic += CInt(mMessage)
      mMessage = SelectSQL_Access("SELECT Count(ID) FROM UzivPolozky;", ConnString2)
      If IsNumeric(mMessage) Then mTic += CInt(mMessage)
      mMessage = SelectSQL_Access("SELECT Count(ID) FROM Web;", ConnString2)
      If IsNumeric(mMessage) Then mTic += CInt(mMessage)
      ' The progress maximum is the sum of the row counts of the five old tables. A count that
      ' comes back non-numeric adds nothing.
      .FProgress.Maximum = mTic
      mUserItems = 0
      ' The query succeeds only when Recepty has a UzivPolozka1 column. mUserItems then selects
      ' the 22-column query that includes the three user item columns, and it also decides whether
      ' UzivPolozky is migrated.
      If Left(SelectSQL_Access("SELECT count(*) FROM Recepty WHERE UzivPolozka1 = 1", ConnString2), 5) <> "ERROR" Then
        mUserItems = 1
      End If
      ReDim mFields(20), mTemp(20)
      ' Each mFields entry names the target column for the mTemp value at the same index, from 0
      ' to 20. The assignments below therefore route each selected source column to its index. For
      ' example, source column 6 (Postup) goes to mTemp(20), which is rProcedure, and column 10
      ' (Autor) goes to mTemp(19), which is rAuthor.
      mFields = Split("rID,rOwner_ID,rCategory_ID,rName,rBodyCount,rNoConversion,rRating,rTime,rDifficulty,rVerifing,rSending,rPicture,rNote,rFavourite,rDate,rActualNet,rUserItem1_ID,rUserItem2_ID,rUserItem3_ID,rAuthor,rProcedure", ",")

      If mUserItems = 1 Then
        mRecipeSQL = "SELECT ID, Puvod, Kategorie, Nazev, PocetOsob, Suroviny, Postup, Hodnoceni, CasovaNarocnost, Narocnost, Autor, Vyzkouseno, Obrazek, Odeslano, Poznamka, Neprepocitavat, Oblibeny, Datum, AktualNet, UzivPolozka1, UzivPolozka2, UzivPolozka3 FROM Recepty"
      Else
        mRecipeSQL = "SELECT ID, Puvod, Kategorie, Nazev, PocetOsob, Suroviny, Postup, Hodnoceni, CasovaNarocnost, Narocnost, Autor, Vyzkouseno, Obrazek, Odeslano, Poznamka, Neprepocitavat, Oblibeny, Datum, AktualNet, Balicek FROM Recepty"
      End If
      mTemp3 = SelectSQLArrayExpanded_Access(mRecipeSQL, ConnString2)
      mError = 0
      mTic2 = 0
      InfoRepainted(1)
      For mIndex = 0 To UBound(mTemp3, 2)
        mError += 1
        mTic2 += 1
        ' The status text and InfoRepainted are refreshed once every 50 recipes, and mTic2 keeps
        ' the running total shown.
        If mError > 49 Then
          .FInfoText.Text = Lng("DAT00008") & " (" & mTic2 & ")..."
          InfoRepainted(mTic2)
          mError = 0
        End If
        mTemp(0) = mTemp3(0, mIndex)
        ' A Puvod value of "0" makes the recipe owned by the newly generated Ekucharka_ID. Any
        ' other value leaves the owner empty.
        If mTemp3(1, mIndex) = "0" Then mTemp(1) = App.Ekucharka_ID Else mTemp(1) = ""
        mTemp(2) = mConversionCategory(mUserItems, mTemp3(2, mIndex))
        mTemp(3) = mTemp3(3, mIndex) : mTemp(4) = mTemp3(4, mIndex) : mNewValue(1) = mTemp3(5, mIndex)
        mTemp(20) = mTemp3(6, mIndex) : mTemp(6) = mTemp3(7, mIndex) : mTemp(7) = mTemp3(8, mIndex)
        mTemp(8) = mTemp3(9, mIndex) : mTemp(19) = mTemp3(10, mIndex) : mTemp(9) = mTemp3(11, mIndex)
        mTemp(11) = mTemp3(12, mIndex) : mTemp(10) = mTemp3(13, mIndex) : mTemp(12) = mTemp3(14, mIndex)
        mTemp(5) = mTemp3(15, mIndex) : mTemp(13) = mTemp3(16, mIndex) : mTemp(14) = mTemp3(17, mIndex)
        mTemp(15) = mTemp3(18, mIndex)
        If mUserItems = 1 Then
          mTemp(16) = mTemp3(19, mIndex) : mTemp(17) = mTemp3(20, mIndex) : mTemp(18) = mTemp3(21, mIndex)
        Else
          mTemp(16) = "" : mTemp(17) = "" : mTemp(18) = ""
        End If
        ' The old ingredients text in column 5 is parsed by eReformatIngredients into
        ' CashRecipe.Ingredients_. Each parsed line then becomes one ingredient row with a fresh
        ' GenerCislo ID, the recipe's ID and a 1-based rList position.
        CashRecipe.Ingredients_ = eReformatIngredients(mNewValue(1), CashRecipe.Ingredients_)
        mIngredientsFields = Split("rID,rIsTitle,rRecipe_ID,rList,rQuantity,rUnit,rCaption", ",")
        ReDim mIngredients(6, UBound(CashRecipe.Ingredients_))
        For mIngredient = 0 To UBound(CashRecipe.Ingredients_)
          mIngredients(0, mIngredient) = GenerCislo()
          mIngredients(1, mIngredient) = CashRecipe.Ingredients_(mIngredient).IsTitle
          mIngredients(2, mIngredient) = mTemp(0)
          mIngredients(3, mIngredient) = mIngredient + 1
          mIngredients(4, mIngredient) = CashRecipe.Ingredients_(mIngredient).Quantity
          mIngredients(5, mIngredient) = CashRecipe.Ingredients_(mIngredient).Unit
          mIngredients(6, mIngredient) = CashRecipe.Ingredients_(mIngredient).Text
        Next
        ' Rows with a blank ID are not saved but are still counted in mDelRecept.
        If Trim(mTemp(0)) <> "" Then
          If eQuickSaveRecipe(mTemp(0), mFields, mTemp, mIngredientsFields, mIngredients, "", False, "") Then
            mDelRecept += 1
          End If
        Else
          mDelRecept += 1
        End If
      Next

      'Kopirovani hlavniho obrazku
      If Dir(App.Path & "\" & App.PicturesPath & "\*.*") <> "" Then
        MyFolder = New DirectoryInfo(App.Path & "\" & App.PicturesPath)
        MyFile = MyFolder.GetFiles()
        ' Loop through each file (and display the file name).
        For mIndex = 0 To MyFile.Length - 1
          mNewValue(0) = MyFile(mIndex).Name.ToString()
          If Dir(App.Path & "\" & App.PicturesPath & "\Main\" & mNewValue(0)) <> "" Then mRemoveFile(App.Path & "\" & App.PicturesPath & "\Main\" & mNewValue(0))
          .FInfoText.Text = Lng("DAT00009") & " (" & mNewValue(0) & ")...."
          .Refresh()
          ' Each picture is copied into Main over any same-named file. The original is removed
          ' only when the copy is then found in Main.
          FileCopy(App.Path & "\" & App.PicturesPath & "\" & mNewValue(0), App.Path & "\" & App.PicturesPath & "\Main\" & mNewValue(0))
          If Dir(App.Path & "\" & App.PicturesPath & "\Main\" & mNewValue(0)) <> "" Then mRemoveFile(App.Path & "\" & App.PicturesPath & "\" & mNewValue(0))
        Next mIndex
      End If

      ' Convert ALL tables in data model!
      For mTabelIndex = 0 To UBound(mTabel, 2)
        ' Only entries with an old table name are processed, and UzivPolozky is skipped when the
        ' old recipes had no user item columns. Given mOldTabel, that leaves NetRecept,
        ' UzivPolozky, Web and Konverze.
        If mOldTabel(mTabelIndex) <> "" And Not (UCase(mOldTabel(mTabelIndex)) = "UZIVPOLOZKY" And mUserItems = 0) Then
          .FInfoText.Text = Lng("DAT00013") & " " & mTabel(0, mTabelIndex) & "..."
          .Refresh()
          mTabelName2 = UCase(mOldTabel(mTabelIndex))
          Select Case mTabelName2
            Case "KONVERZE"
              ' In mColumnMap, row 0 holds old column names for the SELECT and row 1 holds new
              ' column names for the INSERT. Empty names are skipped on each side. For Konverze
              ' the third pair stays empty, so the result is SELECT Nazev, Kategorie and INSERT
              ' INTO Conversion (rName, rCategory).
              ReDim mColumnMap(1, 1)
              ReDim mColumnMap(1, 2)
              mColumnMap(0, 0) = "Nazev" : mColumnMap(1, 0) = "rName"
              mColumnMap(0, 1) = "Kategorie" : mColumnMap(1, 1) = "rCategory"
            Case "NETRECEPT"
              ReDim mColumnMap(1, 1)
              mColumnMap(0, 0) = "NameR" : mColumnMap(1, 0) = "rName"
              mColumnMap(0, 1) = "DatumR" : mColumnMap(1, 1) = "rDate"
            Case "UZIVPOLOZKY"
              ReDim mColumnMap(1, 4)
              mColumnMap(0, 0) = "ID" : mColumnMap(1, 0) = "rID" : mColumnMap(0, 1) = "Prislusnost" : mColumnMap(1, 1) = "rUserDefItem"
              mColumnMap(0, 2) = "Poradi" : mColumnMap(1, 2) = "rPositions" : mColumnMap(0, 3) = "Nazev" : mColumnMap(1, 3) = "rName"
              mColumnMap(0, 4) = "Nadrazeny" : mColumnMap(1, 4) = "rParent_ID"
            Case "WEB"
              ReDim mColumnMap(1, 3)
              mColumnMap(0, 0) = "ID" : mColumnMap(1, 0) = "rID"
              mColumnMap(0, 1) = "Nazev" : mColumnMap(1, 1) = "rCaption"
              mColumnMap(0, 2) = "Odkaz" : mColumnMap(1, 2) = "rWww"
              ' The rList entry has no source column, so the SELECT fetches three columns while
              ' the INSERT names four. The extra value is added per row below.
              mColumnMap(0, 3) = "" : mColumnMap(1, 3) = "rList"
          End Select
          MyConn.Open()
          mStringSQL = "SELECT "
          For mColumn = 0 To UBound(mColumnMap, 2)
            If mColumnMap(0, mColumn) <> "" Then mStringSQL = mStringSQL & mColumnMap(0, mColumn) & ", "
          Next
          mStringSQL = RemoveLastSeparator(mStringSQL, ", ")
          mStringSQL = mStringSQL & " FROM " & mOldTabel(mTabelIndex) & ";"
          mDataAdapter.SelectCommand = New OleDbCommand(mStringSQL, MyConn)
          mReader = mDataAdapter.SelectCommand.ExecuteReader()
          ' The buffers are reset for each table. mFieldDef reserves 31 value slots per row, with
          ' rows added as the second dimension.
          ReDim mFieldDef(30, 0), FieldHeader(0)
          mHasRow = mReader.Read
          If mHasRow = True Then
            ReDim Preserve FieldHeader(mReader.FieldCount - 1)
            For mColumn = 0 To mReader.FieldCount - 1
              FieldHeader(mColumn).Name = mReader.GetName(mColumn)
              FieldHeader(mColumn).Type = mTypeToInt(mReader(mColumn).GetType)
            Next
            Select Case UCase(mOldTabel(mTabelIndex))
              Case "WEB"
                ReDim Preserve FieldHeader(UBound(FieldHeader) + 1)
                ' After the For loop, mColumn equals FieldCount, which is 3 for Web. The appended
                ' header at that index gets type 1 for the extra rList value.
                FieldHeader(mColumn).Type = 1
            End Select
          End If
          mRow = 0
          Do While mHasRow
            ReDim Preserve mFieldDef(30, mRow)
            For mColumn = 0 To mReader.FieldCount - 1
              mFieldDef(mColumn, mRow) = mReader(mColumn).ToString
            Next
            Select Case UCase(mOldTabel(mTabelIndex))
              Case "WEB"
                ' For Web, the rList value is a copy of the row's first column, the old ID.
                mFieldDef(mColumn, mRow) = mFieldDef(0, mRow)
            End Select
            mRow += 1
            mHasRow = mReader.Read
          Loop
          MyConn.Close()
          ' With no rows read, mFieldDef is still a single empty row, and this test skips the
          ' inserts.
          If UBound(mFieldDef, 2) <> 0 Or mFieldDef(0, 0) <> "" Then
            For mRow = 0 To UBound(mFieldDef, 2)
              mStringSQL = "INSERT INTO " & mTabel(0, mTabelIndex) & " ("
              For mColumn = 0 To UBound(mColumnMap, 2)
                If Trim(mColumnMap(1, mColumn)) <> "" Then mStringSQL = mStringSQL & mColumnMap(1, mColumn) & ", "
              Next
              mStringSQL = RemoveLastSeparator(mStringSQL, ", ")
              mStringSQL = mStringSQL & ") VALUES ("
              ' VALUES follows FieldHeader, so its count matches the SELECT's columns plus the
              ' added Web column. This has to line up with the non-empty target names written
              ' above.
              For mColumn = 0 To UBound(FieldHeader)
                mStringSQL = mStringSQL & SaveField(mFieldDef(mColumn, mRow), FieldHeader(mColumn).Type) & ","
              Next
              mStringSQL = RemoveLastSeparator(mStringSQL, ",")
              mStringSQL = mStringSQL & ")"
              ' Www is keyed by rID, so a migrated Web row replaces any existing row with the same
              ' ID. Tables with an empty key are inserted without a delete.
              If mTabel(1, mTabelIndex) <> "" Then ExecuteSQL("DELETE FROM " & mTabel(0, mTabelIndex) & " WHERE " & mTabel(1, mTabelIndex) & "=" & SaveField(mFieldDef(0, mRow), FieldHeader(0).Type), "")
              mResult = ExecuteSQL(mStringSQL, "")
            Next
          End If
        End If
      Next

      'Prenos defaultniho popisku uzivatelskych poli, atp.
      .FInfoText.Text = Lng("DAT00016") & "..."
      .Refresh()
      mRow = 1
      Do
        ' DefSada1 to DefSada3 each hold a name and a visibility flag separated by "|". They fill
        ' eUserFieldDefName and eUserFieldDefVisible with the same number.
        mMessage = SelectSQL_Access("SELECT ValueN FROM Nastaveni WHERE NameN='DefSada" & mRow & "'", ConnString2)
        mTemp2 = Split(mMessage, "|")
        ' Padding to three entries keeps indices 0 and 1 valid when the stored value contains no
        ' "|".
        ReDim Preserve mTemp2(2)
        ExecuteSQL("Update Settings SET ValueN=" & SaveField(mTemp2(0), 0) & " WHERE NameN='eUserFieldDefName" & mRow & "'", "")
        ExecuteSQL("Update Settings SET ValueN=" & SaveField(mTemp2(1), 2) & " WHERE NameN='eUserFieldDefVisible" & mRow & "'", "")
        mRow += 1
      Loop Until mRow > 3
      mOldSettingNames = Split("SMTPPort,SMTPUserName,SMTPPassword,SMTPAutentification,Email,NazevUzivatele,VychoziPocetPorci,ImportDuplicitniRecepty,SMTP", ",")
      ' The two lists pair by index, old name to new name.
      mSettingNames = Split("eSMTPPort,eSMTPUserName,eSMTPPassword,eSMTPAuthorization,eEmailAddress,eEKUserName,eDefaultBodyCount,eValidateRecipe,eSMTPServer", ",")
      For mRow = 0 To UBound(mSettingNames)
        mMessage = SelectSQL_Access("SELECT ValueN FROM Nastaveni WHERE NameN='" & mOldSettingNames(mRow) & "'", ConnString2)
        If mMessage <> "" Then
          ' Empty old values are not written. A user name of "FREE" is not carried over.
          If (mSettingNames(mRow) = "eEKUserName") And (mMessage = "FREE") Then Continue For
          If mRow = 7 Then
            ' Index 7 maps ImportDuplicitniRecepty to eValidateRecipe with inverted meaning: "1"
            ' becomes "0", and any other value becomes "1".
            If mMessage = "1" Then mMessage = "0" Else mMessage = "1"
          End If
          ExecuteSQL("Update Settings SET ValueN=" & SaveField(mMessage, 0) & " WHERE NameN='" & mSettingNames(mRow) & "'", "")
        End If
      Next

    End With
  End Sub
  ''' <summary>
  ''' Copies each table named in mTabel, with all its columns, from the old file (through
  ''' ConnString2) into the same-named table through ConnString. Column names and value types are
  ''' taken from each table's first row, and rows matching a key are replaced first. Afterwards some
  ''' stored settings are re-encoded and language names are normalised.
  ''' </summary>
  Public Sub UpdateDB_Access(ByVal mTabel(,) As String, ByVal mOldTabel() As String)
    Dim mReader As OleDbDataReader, mTemp As Integer, mCount As Integer, mColumns As String = "", mTic As Long, mStringSQL, mMessage As String
    Dim mFieldDef(30, 0) As String, FieldHeader() As FieldHeader, mColumnsList() As String, mColumnsValue() As String
    Dim mDataAdapter As New OleDbDataAdapter, MyConn As OleDbConnection = New OleDbConnection(ConnString2), mTabelCount As Long

    With FInfo
      MyConn.Open()
      ' This UPDATE runs on the old file through ConnString2 before copying, so recipes with
      ' category 0 arrive with category 18.
      mDataAdapter.UpdateCommand = New OleDbCommand("UPDATE RECIPE SET rCategory_ID = 18 WHERE rCategory_ID = 0", MyConn)
      mDataAdapter.UpdateCommand.ExecuteNonQuery()
      MyConn.Close()
      For mTemp = 0 To UBound(mTabel, 2)
        .FInfoText.Text = Lng("DAT00013") & " '" & mTabel(0, mTemp) & "' ..."
        .Refresh()
        ' The string returned by SelectSQL_Access is converted implicitly to Integer, and tables
        ' with no rows are skipped entirely.
        mCount = SelectSQL_Access("SELECT count(*) FROM " & mTabel(0, mTemp), ConnString2)
        If mCount > 0 Then
          .FProgress.Maximum = mCount
          MyConn.Open()
          mDataAdapter.SelectCommand = New OleDbCommand("SELECT * FROM " & mTabel(0, mTemp) & ";", MyConn)
          mReader = mDataAdapter.SelectCommand.ExecuteReader()
          mTabelCount = 0
          Dim mError As Integer
          ReDim FieldHeader(0)
          mColumns = ""
          ReDim mColumnsList(0)
          mTabelCount = 0
          ReDim mFieldDef(50, 0)
          mTic = 0
          InfoRepainted(1)
          While mReader.Read() = True
            ' The column list and value types are built only from the first row. Every later
            ' INSERT reuses them.
            If mTabelCount = 0 Then
              ReDim Preserve FieldHeader(mReader.FieldCount - 1)
              ReDim Preserve mColumnsList(mReader.FieldCount - 1)
              For mError = 0 To mReader.FieldCount - 1
                mColumns = mColumns & mReader.GetName(mError) & ", "
                mColumnsList(mError) = mReader.GetName(mError)
                FieldHeader(mError).Type = mTypeToInt(mReader(mError).GetType)
              Next
              mColumns = RemoveLastSeparator(mColumns, ", ")
            End If
            mTic += 1
            ' mTic is reset to 1 rather than 0. The first repaint comes after 100 rows and each
            ' later one after 99 more.
            If mTic = 100 Then
              InfoRepainted(mTabelCount)
              mTic = 1
            End If
            mStringSQL = "INSERT INTO " & mTabel(0, mTemp) & " (" & mColumns & ") VALUES ("
            ReDim mColumnsValue(mReader.FieldCount - 1)
            For mError = 0 To mReader.FieldCount - 1
              mStringSQL = mStringSQL & SaveField(mReader(mError).ToString, FieldHeader(mError).Type) & ","
              mColumnsValue(mError) = mReader(mError).ToString
            Next
            mStringSQL = RemoveLastSeparator(mStringSQL, ",")
            mStringSQL = mStringSQL & ")"
            ' Settings, SettingsExtended, Www and QuantityRecipe have key columns, so an existing
            ' row whose key equals this row's first column value is deleted before the insert.
            If mTabel(1, mTemp) <> "" Then ExecuteSQL("DELETE FROM " & mTabel(0, mTemp) & " WHERE " & mTabel(1, mTemp) & "=" & SaveField(mColumnsValue(0), FieldHeader(0).Type), "")
            mMessage = ExecuteSQL(mStringSQL, ConnString)
            mTabelCount += 1
          End While
          MyConn.Close()
        End If
      Next
      App.Ekucharka_ID = NactiNastaveni("eKucharkaID", "")
      ' The stored ID is rewritten as mNKCode of itself. The SMTP password is rewritten with
      ' MyCodeText, but only when the ID read here is non-empty.
      If App.Ekucharka_ID <> "" Then UlozNastaveni("eKucharkaID", mNKCode(App.Ekucharka_ID))
      App.SMTPPasword = NactiNastaveni("eSMTPPassword", "")
      If App.Ekucharka_ID <> "" Then UlozNastaveni("eSMTPPassword", MyCodeText(App.SMTPPasword))
      ' Language names stored in their old forms are replaced with 'czech' and 'slovak'.
      ExecuteSQL("UPDATE Recipe SET rLanguage = 'czech' WHERE rLanguage = 'česky'", "")
      ExecuteSQL("UPDATE Recipe SET rLanguage = 'czech' WHERE rLanguage = 'český'", "")
      ExecuteSQL("UPDATE Recipe SET rLanguage = 'slovak' WHERE rLanguage = 'slovensky'", "")
      ExecuteSQL("UPDATE Recipe SET rLanguage = 'slovak' WHERE rLanguage = 'slovenský'", "")
    End With
  End Sub

End Module

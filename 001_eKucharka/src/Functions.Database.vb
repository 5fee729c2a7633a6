Imports System.Web
Imports FirebirdSql.Data.FirebirdClient

Partial Module Functions

    ''' <summary>
    ''' Smaže soubor. Chybějící soubor ani chyba při mazání nevadí.
    ''' </summary>
    Public Sub mRemoveFile(ByVal mPath As String)
        Try
            If IO.File.Exists(mPath) Then IO.File.Delete(mPath)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Název jazyka (Languages.rName, např. "czech") na hodnotu Google.API.Translate.Language.
    ''' Prázdný nebo neznámý název dá 0.
    ''' </summary>
    Public Function eLanguageToID(ByVal mLanguage As String) As Integer
        Dim mID As Google.API.Translate.Language
        If Not IsNumeric(mLanguage) AndAlso [Enum].TryParse(Trim(mLanguage), True, mID) Then Return mID
        Return 0
    End Function

    ''' <summary>
    ''' Hodnota Google.API.Translate.Language na název jazyka (Languages.rName). 0 nebo neznámá hodnota dá "".
    ''' </summary>
    Public Function eIDToLanguageTo(ByVal mLanguageID As Integer) As String
        If mLanguageID = 0 OrElse Not [Enum].IsDefined(GetType(Google.API.Translate.Language), mLanguageID) Then Return ""
        Return LCase([Enum].GetName(GetType(Google.API.Translate.Language), mLanguageID))
    End Function

    ''' <summary>
    ''' Parametr adresy (mName &amp; hodnota), jen když hodnota není prázdná.
    ''' </summary>
    Public Function WWWNoNullParameter(ByVal mName As String, ByVal mValue As String) As String
        If Trim(mValue) = "" Then Return ""
        Return mName & mGoogleConvert(mValue)
    End Function

    ''' <summary>
    ''' Zakóduje text do adresy (UTF-8); konce řádků zůstanou jako %0a.
    ''' </summary>
    Public Function mGoogleConvert(ByVal mText As String) As String
        Return HttpUtility.UrlEncode(mText)
    End Function

    ''' <summary>
    ''' Volné ID tabulky: MAX(mIDField) + 1, pro prázdnou tabulku 1. Každý INSERT se musí provést před dalším voláním.
    ''' </summary>
    Public Function mFreeID(ByVal mTable As String, ByVal mIDField As String) As Integer
        Return mCInt(Firebird.SelectSQL("SELECT MAX(" & mIDField & ") FROM " & mTable)) + 1
    End Function

    ''' <summary>
    ''' Kontrola duplicity (nastavení eValidateRecipe). Vrací True, smí-li se recept uložit. Duplicitní je jiný
    ''' recept (rID &lt;&gt; mOwnID) se stejným názvem a postupem; s mAskUser se uživatel zeptá, zda pokračovat.
    ''' </summary>
    Public Function eExistRecipe(ByVal mName As String, ByVal mProcedure As String, ByVal mAskUser As Boolean, ByVal mOwnID As String) As Boolean
        Dim mCount As DataTable

        If Not App.UpozornovatDuplicitniRecepty Then Return True

        ' Texty se ukládají přes CleanString, prázdné jako NULL.
        mCount = SelectSQLTable("SELECT count(*) FROM Recipe WHERE rID <> @p0 AND " & _
                                If(CleanString(mName) = "", "rName IS NULL", "rName = @p1") & " AND " & _
                                If(CleanString(mProcedure) = "", "rProcedure IS NULL", "rProcedure = @p2"), _
                                mOwnID & "", CleanString(mName), CleanString(mProcedure))
        If mCount Is Nothing OrElse mCInt(mCount.Rows(0)(0).ToString) = 0 Then Return True
        If Not mAskUser Then Return False

        Return MsgBox(Lng("IMR00182") & ": '" & mName & "'." & vbCrLf & Lng("SET00073") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes
    End Function

    ''' <summary>
    ''' Uloží recept (tabulka Recipe) a jeho suroviny (Ingredients) z polí názvů sloupců a hodnot; hodnoty
    ''' surovin jsou (sloupec, řádek). Typy polí podle eTipeField, hodnoty jako SaveField.
    ''' Vrací: 0 nový recept, 1 přepsaný recept, 2 beze změny (stejná data, nebo přepis z balíčku nepovolený
    ''' nastavením eImportEdit*), 3 chyba. Kód 4 (heslo) se nevrací: heslo balíčku se sem nepředává.
    ''' </summary>
    Public Function eQuickSaveRecipe(ByVal mID As String, ByVal mRecipeFields() As String, ByVal mRecipeValues() As String, ByVal mIngredientFields() As String, ByVal mIngredientValues(,) As String, ByVal mRecipePackName As String, ByVal mFromPack As Boolean, ByVal mOwnerID As String) As Integer
        Dim mOld, mOldIngredients As DataTable
        Dim mRecipe As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        Dim mIngredients As New List(Of Dictionary(Of String, Object))
        Dim mRow As Dictionary(Of String, Object)
        Dim mSet As New List(Of String), mValues As List(Of Object)
        Dim mTransaction As FbTransaction = Nothing
        Dim mSame, mEmpty, mAllowed As Boolean
        Dim i, j As Integer

        Try
            mOld = SelectSQLTable("SELECT * FROM Recipe WHERE rID = @p0", mID)
            mOldIngredients = SelectSQLTable("SELECT * FROM Ingredients WHERE rRecipe_ID = @p0 ORDER BY rList", mID)
            If mOld Is Nothing Or mOldIngredients Is Nothing Then Return 3

            ' Pole, která tabulka nemá, se vynechají; opakované pole platí s poslední hodnotou.
            For i = 0 To Math.Min(UBound(mRecipeFields), UBound(mRecipeValues))
                If mOld.Columns.Contains(mRecipeFields(i) & "") Then mRecipe(mRecipeFields(i)) = mFieldValue(mRecipeValues(i), eTipeField(mRecipeFields(i)))
            Next
            mRecipe("rID") = mFieldValue(mID, 0)

            ' Prázdné řádky surovin se neukládají (jako v SaveRecipe).
            If mIngredientFields IsNot Nothing And mIngredientValues IsNot Nothing Then
                For j = 0 To UBound(mIngredientValues, 2)
                    mRow = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                    mEmpty = True
                    For i = 0 To Math.Min(UBound(mIngredientFields), UBound(mIngredientValues, 1))
                        If mOldIngredients.Columns.Contains(mIngredientFields(i) & "") Then
                            mRow(mIngredientFields(i)) = mFieldValue(mIngredientValues(i, j), eTipeField(mIngredientFields(i)))
                            Select Case LCase(mIngredientFields(i))
                                Case "rid", "rrecipe_id", "rlist"
                                Case "ristitle" : If mCBool(mIngredientValues(i, j)) Then mEmpty = False
                                Case Else : If Trim(mIngredientValues(i, j)) <> "" Then mEmpty = False
                            End Select
                        End If
                    Next
                    If Not mEmpty Then
                        If Not mRow.ContainsKey("rID") OrElse IsDBNull(mRow("rID")) Then mRow("rID") = GenerCislo()
                        mRow("rRecipe_ID") = mRecipe("rID")
                        If Not mRow.ContainsKey("rList") Then mRow("rList") = mIngredients.Count + 1
                        mIngredients.Add(mRow)
                    End If
                Next
            End If

            If mOld.Rows.Count > 0 Then
                ' rActualNet nastavuje import každému receptu, do porovnání nepatří. ID surovin se porovnávají jen pořadím.
                mSame = (mIngredients.Count = mOldIngredients.Rows.Count)
                For Each mName As String In mRecipe.Keys
                    If LCase(mName) <> "ractualnet" AndAlso mValueText(mOld.Rows(0)(mName)) <> mValueText(mRecipe(mName)) Then mSame = False
                Next
                For j = 0 To mIngredients.Count - 1
                    If Not mSame Then Exit For
                    For Each mName As String In mIngredients(j).Keys
                        If LCase(mName) <> "rid" AndAlso mValueText(mOldIngredients.Rows(j)(mName)) <> mValueText(mIngredients(j)(mName)) Then mSame = False
                    Next
                Next
                If mSame Then Return 2

                ' Oprava receptu z balíčku: vlastní recept / mnou opravený / jen importovaný (rStatus 1 = upravený).
                If mFromPack Then
                    If mOwnerID <> "" And mOwnerID = App.Ekucharka_ID Then
                        mAllowed = App.ImportEditMyRecipes
                    ElseIf mOld.Rows(0)("rStatus").ToString = "1" Then
                        mAllowed = App.ImportEditImportedAndEditRecipes
                    Else
                        mAllowed = App.ImportEditImportedRecipes
                    End If
                    If Not mAllowed Then Return 2
                End If
            End If

            If Not Firebird.OpenSQLConnection() Then Return 3
            mTransaction = Firebird.myConnection.BeginTransaction()
            If mOld.Rows.Count > 0 Then
                For Each mName As String In mRecipe.Keys
                    mSet.Add(mName & " = @p" & mSet.Count)
                Next
                mValues = New List(Of Object)(mRecipe.Values)
                mValues.Add(mID)
                mExecuteSQLParam(mTransaction, "UPDATE Recipe SET " & String.Join(", ", mSet) & " WHERE rID = @p" & mSet.Count, mValues.ToArray)
                mExecuteSQLParam(mTransaction, "DELETE FROM Ingredients WHERE rRecipe_ID = @p0", mID)
            Else
                mInsertSQLParam(mTransaction, "Recipe", mRecipe)
            End If
            For Each mRow In mIngredients
                mInsertSQLParam(mTransaction, "Ingredients", mRow)
            Next
            mTransaction.Commit()

            If mOld.Rows.Count > 0 Then Return 1 Else Return 0
        Catch
            Try
                If mTransaction IsNot Nothing Then mTransaction.Rollback()
            Catch
            End Try
            Return 3
        End Try
    End Function

    ''' <summary>
    ''' Hodnota pole pro parametr SQL podle typu z eTipeField, se stejnými pravidly jako SaveField.
    ''' </summary>
    Private Function mFieldValue(ByVal mValue As String, ByVal mTyp As Integer) As Object
        Select Case mTyp
            Case 1 : Return CDec(Val(SaveField(mValue, 1)))
            Case 2 : Return CInt(SaveField(mValue, 2))
            Case 3
                ' Číslo je už pořadové číslo dne (tak datum vypisuje export ECF).
                If IsNumeric(mValue) Then Return CInt(mValue)
                Return CInt(SaveField(mValue, 3))
            Case Else
                If Trim(mValue) = "" Then Return DBNull.Value
                Return CleanString(mValue)
        End Select
    End Function

    ''' <summary>
    ''' Hodnota z databáze nebo z mFieldValue jako text pro porovnání (NULL = "", čísla bez koncových nul).
    ''' </summary>
    Private Function mValueText(ByVal mValue As Object) As String
        If mValue Is Nothing OrElse IsDBNull(mValue) Then Return ""
        If TypeOf mValue Is String Then Return mValue
        Return CDbl(mValue).ToString(System.Globalization.CultureInfo.InvariantCulture)
    End Function

    Private Sub mInsertSQLParam(ByVal mTransaction As FbTransaction, ByVal mTable As String, ByVal mRow As Dictionary(Of String, Object))
        Dim mNames As New List(Of String), mParams As New List(Of String)
        For Each mName As String In mRow.Keys
            mParams.Add("@p" & mNames.Count)
            mNames.Add(mName)
        Next
        mExecuteSQLParam(mTransaction, "INSERT INTO " & mTable & " (" & String.Join(", ", mNames) & ") VALUES (" & String.Join(", ", mParams) & ")", New List(Of Object)(mRow.Values).ToArray)
    End Sub

    ''' <summary>
    ''' Provede příkaz s parametry @p0, @p1, ... (v transakci, je-li zadána). Chyba se předá volajícímu.
    ''' </summary>
    Private Sub mExecuteSQLParam(ByVal mTransaction As FbTransaction, ByVal mSQLText As String, ByVal ParamArray mValues() As Object)
        If Not Firebird.OpenSQLConnection() Then Throw New InvalidOperationException("ERROR " & mSQLText)
        Using myCommand As New FbCommand(mSQLText, Firebird.myConnection, mTransaction)
            For i As Integer = 0 To UBound(mValues)
                myCommand.Parameters.AddWithValue("@p" & i, mValues(i))
            Next
            myCommand.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' Výsledek SELECTu s parametry @p0, @p1, ... jako tabulka; při chybě Nothing.
    ''' </summary>
    Friend Function SelectSQLTable(ByVal mSQLText As String, ByVal ParamArray mValues() As Object) As DataTable
        Try
            If Not Firebird.OpenSQLConnection() Then Return Nothing
            Using myAdapter As New FbDataAdapter(mSQLText, Firebird.myConnection)
                For i As Integer = 0 To UBound(mValues)
                    myAdapter.SelectCommand.Parameters.AddWithValue("@p" & i, mValues(i))
                Next
                SelectSQLTable = New DataTable
                myAdapter.Fill(SelectSQLTable)
            End Using
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Zbavení koncových desetinných nul množství ("2,50" → "2,5", "3,00" → "3"), viz eRemoveDecimal.
    ''' </summary>
    Public Function RemoveNullDecimal(ByVal mValue As String) As String
        Return eRemoveDecimal(mValue)
    End Function

    ''' <summary>
    ''' Pozice v seznamu na ukládanou hodnotu: nic nevybráno (-1) dá 0.
    ''' </summary>
    Public Function PlusInteger(ByVal mValue As Integer) As Integer
        If mValue < 0 Then Return 0
        Return mValue
    End Function

    ''' <summary>
    ''' Nadpis skupiny klíčů s předponou mPrefix, který FLocalizeApp píše do .lng souboru. Začíná ";", takže jej
    ''' InitializeLanguage (čte jen řádky "[") přeskočí. Nadpis se převezme z Language\czech.lng, jinak "; " a předpona.
    ''' </summary>
    Public Function mCategoryLanguage(ByVal mPrefix As String) As String
        mCategoryLanguage = "; " & mPrefix
        Try
            For Each mLine As String In IO.File.ReadAllLines(App.Path & "\Language\czech.lng")
                If mLine.StartsWith("; " & mPrefix & " ") Then Return mLine
            Next
        Catch
        End Try
    End Function

    ''' <summary>
    ''' Označí (mSet) nejvýše mMaxCount receptů podle mWhere a vrátí počet receptů podle mCountWhere (0 = chyba).
    ''' </summary>
    Public Function MassCorrectSQLRange(ByVal mWhere As String, ByVal mSet As String, ByVal mCountWhere As String, ByVal mMaxCount As Integer) As Integer
        Try
            mExecuteSQLParam(Nothing, "UPDATE Recipe SET " & mSet & " WHERE " & mWhere & " ROWS @p0", mMaxCount)
        Catch
            Return 0
        End Try
        Return mCInt(Firebird.SelectSQL("SELECT count(*) FROM Recipe WHERE " & mCountWhere))
    End Function

    ''' <summary>
    ''' True, když má data.dnk eDataVersion starší než App.DataVersion (verze se čte jako při aktualizaci
    ''' přes mUpdateVersionDatabase; nečitelná databáze dá 0).
    ''' </summary>
    Public Function IsUpdatedDatabase() As Boolean
        Return mUpdateVersionDatabase(App.Path & "\data.dnk") < App.DataVersion
    End Function

    ''' <summary>
    ''' Předplacené aktualizace receptů: True jen když tabulka Activation má neblokované období, do kterého
    ''' spadá App.OriginalSysDate (yyyyMM); stejný dotaz jako FActivate.LoadActivateInformation.
    ''' </summary>
    Public Function PaidUpdateRecipes() As Boolean
        Dim mCount As DataTable = SelectSQLTable("SELECT count(*) FROM Activation WHERE rPeriodFrom < @p0 AND rPeriodTo > @p1 AND rIsBlocked = 0", mCInt(App.OriginalSysDate) + 1, mCInt(App.OriginalSysDate) - 1)
        Return mCount IsNot Nothing AndAlso mCInt(mCount.Rows(0)(0).ToString) > 0
    End Function

    ''' <summary>
    ''' Aktivační kód. Formát kódu výrobce ve zdrojích není a žádný se nevymýšlí: nepřijme se žádný kód
    ''' (False, období zůstane prázdné) a FActivate jej odmítne svou zprávou.
    ''' </summary>
    Public Function DecodeAktualizationCode(ByVal mCode As String, ByRef mPeriodFrom As String, ByRef mPeriodTo As String) As Boolean
        mPeriodFrom = ""
        mPeriodTo = ""
        Return False
    End Function

End Module

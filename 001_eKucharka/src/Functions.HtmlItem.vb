' Builds HTML fragments for template placeholders: HtmlPolozka takes a placeholder name and
' returns markup or a value drawn from the cached recipe, the cached shopping list, the cached
' menu calendar, application settings or the language table. The recipe is reloaded through
' NacteniReceptu only when a non-empty, different id is passed, so repeated calls for the same
' recipe reuse one load. Free text is translated first and then HTML-encoded, and line breaks
' become <br> only after encoding so the inserted tags survive. Unknown names come back as
' <EK_...> tags. Errors do not stop the function; the most recent one is reported at the end.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic.Compatibility

Partial Module Functions

    ''' <summary>
    ''' Polozka is matched case-insensitively, and an empty IDRecipe keeps the currently cached
    ''' recipe. ConvertOutput chooses between display-ready output (names, validated picture paths)
    ''' and raw stored values for pictures, country, category and subcategory; other placeholders
    ''' ignore it.
    ''' </summary>
    Public Function HtmlPolozka(ByVal Polozka As String, ByVal IDRecipe As String, Optional ByVal ConvertOutput As Boolean = True) As String
        Dim PomRadek As String
        Dim Zaznam As Long
        Dim sBoldClosed As String
        Dim sBoldAdd As String
        Dim Dalsi As Long
        Dim Zacatek As Long
        Dim TemporaryString As String
        Dim RowSum As String
        ' The cached recipe's ingredient array replaces this array before use, so its single empty
        ' element is never rendered.
        Dim Ingredients(0) As Ingredients

        TemporaryString = ""
        HtmlPolozka = ""
        PomRadek = ""
        Err.Clear()
        ' A failing line is skipped and execution continues, so a bad index or a missing
        ' collection leaves TemporaryString with whatever it already held; the error is reported
        ' by the check at the end, after the partial result has been assigned.
        On Error Resume Next

        ' The recipe reloads only when an id is given and differs from the cached one.
        ' ConvertCashRecipe is cleared on every reload, and the requested id is then written into
        ' the cache, so the next call with the same id hits the cache even if the loaded recipe
        ' carried a different Id.
        If Not CashRecipeHtml.Id = IDRecipe And Not IDRecipe = "" Then
            CashRecipeHtml = NacteniReceptu(IDRecipe)
            ConvertCashRecipe = False
            CashRecipeHtml.Id = IDRecipe
        End If

        Select Case UCase(Polozka)
            ' RINGREDIENTS and RINGREDIENTS0 give the whole list as <br>-separated lines.
            ' RINGREDIENTS1 and RINGREDIENTS2 give the first and second half of the list as table
            ' rows.
            Case "RINGREDIENTS", "RINGREDIENTS0", "RINGREDIENTS1", "RINGREDIENTS2"
                Ingredients = CashRecipeHtml.Ingredients_
                If Not Ingredients Is Nothing Then
                    ' Zaznam is the last index, not a count. A Nothing list gives -1, and the
                    ' loops are guarded separately.
                    Zaznam = UBound(Ingredients)
                Else
                    Zaznam = -1
                End If
                TemporaryString = ""

                If UCase(Polozka) = "RINGREDIENTS" Or UCase(Polozka) = "RINGREDIENTS0" Then
                    Zacatek = 0
                ElseIf UCase(Polozka) = "RINGREDIENTS1" Then
                    Zacatek = 0
                    ' Math.Round rounds halves to even, so the split point moves. UBound 5 gives
                    ' 2.5 → 2 (rows 0–2, then 3–5). UBound 3 gives 1.5 → 2 (rows 0–2, then 3).
                    ' UBound 4 gives 2 (rows 0–2, then 3–4). RINGREDIENTS2 uses the same rounding
                    ' plus one, so the halves never overlap and leave no gap.
                    Zaznam = System.Math.Round(Zaznam / 2, 0)
                Else
                    ' Zaznam stays the last index here, so the second half runs from just after
                    ' the first half's end to the end of the list.
                    Zacatek = System.Math.Round(Zaznam / 2, 0) + 1
                End If

                If UCase(Polozka) = "RINGREDIENTS" Or UCase(Polozka) = "RINGREDIENTS0" Then
                    If Ingredients Is Nothing Then
                        TemporaryString = ""
                    Else
                        For Dalsi = Zacatek To Zaznam
                            RowSum = ""
                            ' Title rows are wrapped in <B>. The tags go around the
                            ' already-encoded row, so they are not escaped.
                            If Ingredients(Dalsi).IsTitle Then
                                sBoldAdd = "<B>"
                                sBoldClosed = "</B>"
                            Else
                                sBoldAdd = ""
                                sBoldClosed = ""
                            End If

                            'Pridani Quantity do jednoho radku
                            If Not Trim(Ingredients(Dalsi).Quantity) = "" Then
                                RowSum = RowSum & System.Net.WebUtility.HtmlEncode(Ingredients(Dalsi).Quantity) & " "
                            End If

                            'Pridani Unit do jednoho radku
                            If Not Trim(Ingredients(Dalsi).Unit) = "" And Not Trim(Ingredients(Dalsi).Unit) = "0" Then
                                ' A unit of "0" counts as no unit and is left out of the line.
                                RowSum = RowSum & System.Net.WebUtility.HtmlEncode(Ingredients(Dalsi).Unit) & " "
                            End If

                            'Pridani Text do jednoho radku
                            If Not Trim(Ingredients(Dalsi).Text) = "" Then
                                'K ukladane promenne je prirazena linka prekladace objektu
                                RowSum = RowSum & System.Net.WebUtility.HtmlEncode(mTranslateText(Ingredients(Dalsi).Text, CashRecipeHtml.Language, ""))
                            End If

                            'Pokud radek obsahuje alespon jednu polozku, je pridana na konec celeho retezce
                            If Not Trim(RowSum) = "" Then
                                ' A row whose quantity, unit and text are all blank is dropped, so
                                ' empty entries leave no blank line. Each kept row ends in <br>.
                                TemporaryString = TemporaryString & sBoldAdd & RowSum & sBoldClosed & "<br>"
                            End If
                        Next
                    End If

                Else
                    If Ingredients Is Nothing Then
                        TemporaryString = ""
                    Else
                        ' The table layout emits one <tr> with three cells for every ingredient,
                        ' blank ones included, and prints the unit as stored. Only the text cell
                        ' is bolded for title rows.
                        For Dalsi = Zacatek To Zaznam
                            TemporaryString = TemporaryString & "<tr>" & vbCrLf
                            If Ingredients(Dalsi).IsTitle Then
                                sBoldAdd = "<B>"
                                sBoldClosed = "</B>"
                            Else
                                sBoldAdd = ""
                                sBoldClosed = ""
                            End If
                            TemporaryString = TemporaryString & "<td>" & System.Net.WebUtility.HtmlEncode(Ingredients(Dalsi).Quantity) & "</td>" & vbCrLf
                            TemporaryString = TemporaryString & "<td>" & System.Net.WebUtility.HtmlEncode(Ingredients(Dalsi).Unit) & "</td>" & vbCrLf
                            'K ukladane promenne je prirazena linka prekladace
                            TemporaryString = TemporaryString & "<td>" & sBoldAdd & System.Net.WebUtility.HtmlEncode(mTranslateText(Ingredients(Dalsi).Text, CashRecipeHtml.Language, "")) & sBoldClosed & "</td>" & vbCrLf
                            TemporaryString = TemporaryString & "</tr>" & vbCrLf
                        Next
                    End If
                End If

            ' Procedure text is encoded before CRLF pairs are replaced with <br>; the other order
            ' would escape the inserted tags. A lone CR or LF is left as it is.
            Case "RPROCEDURES", "RPROCEDURES0"
                'K ukladane promenne je prirazena linka prekladace
                TemporaryString = ReplacedString(System.Net.WebUtility.HtmlEncode(mTranslateText(CashRecipeHtml.Procedure, CashRecipeHtml.Language, "")), Chr(13) & Chr(10), "<br>")

            ' Both picture placeholders use the same Picture file name, looked up in the Main or
            ' the Author subfolder of the pictures directory. With ConvertOutput the full path
            ' goes to mValidPicture. Without it only the bare file name is returned, and only when
            ' the file exists; otherwise the result is an empty string.
            Case "RPICTURE", "RPICTUREAUTHOR"
                If UCase(Polozka) = "RPICTURE" Then
                    If ConvertOutput Then
                        TemporaryString = mValidPicture(App.Path & "\" & App.PicturesPath & "\Main\" & CashRecipeHtml.Picture)
                    Else
                        If System.IO.File.Exists(App.Path & "\" & App.PicturesPath & "\Main\" & CashRecipeHtml.Picture) Then
                            TemporaryString = CashRecipeHtml.Picture
                        Else
                            TemporaryString = ""
                        End If
                    End If
                End If
                If UCase(Polozka) = "RPICTUREAUTHOR" Then
                    If ConvertOutput Then
                        TemporaryString = mValidPicture(App.Path & "\" & App.PicturesPath & "\Author\" & CashRecipeHtml.Picture)
                    Else
                        If Not Dir(App.Path & "\" & App.PicturesPath & "\Author\" & CashRecipeHtml.Picture) = "" Then
                            TemporaryString = CashRecipeHtml.Picture
                        Else
                            TemporaryString = ""
                        End If
                    End If
                End If

            Case "REKVERSION"
                TemporaryString = "<img border=""0"" src=""file:///" & App.Path & "\Logo.jpg"" align=""absmiddle""> v. " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

            Case "RPATH"
                TemporaryString = App.Path

            Case "RSIZE"
                TemporaryString = CStr(App.TemplateMasterSize)

            Case "RCOUNTRY"
                ' The stored country is converted to an integer id and turned into its display
                ' text when ConvertOutput is set; otherwise the stored value is returned
                ' unchanged. Category and subcategory follow the same pattern.
                If ConvertOutput Then
                    TemporaryString = eIDToCountry(CInt(CashRecipeHtml.Country), False)
                Else
                    TemporaryString = CashRecipeHtml.Country
                End If

            Case "RAUTHOR"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.Author)

            Case "RISBIO"
                ' Boolean fields are exposed as the text of mBoolToInt's result, so templates
                ' receive a number rather than True or False.
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsBIO))

            Case "RBODYCOUNT"
                TemporaryString = CStr(CashRecipeHtml.BodyCount)

            Case "RCATEGORY"
                If ConvertOutput Then
                    TemporaryString = eIDToCategory(CInt(CashRecipeHtml.Category))
                Else
                    TemporaryString = CashRecipeHtml.Category
                End If

            Case "RSUBCATEGORY"
                If ConvertOutput Then
                    TemporaryString = eIDToSubCategory(CashRecipeHtml.SubCategory)
                Else
                    TemporaryString = CashRecipeHtml.SubCategory
                End If

            Case "RDATE"
                TemporaryString = eIntegerToDate(CInt(CashRecipeHtml.Date_))

            Case "RDIFFICULTY"
                TemporaryString = CStr(CashRecipeHtml.Difficulty)

            Case "RDIFFICULTYTEXT"
                TemporaryString = eDificultyToStr(CashRecipeHtml.Difficulty, False)

            Case "RFAVOURITE"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.Favourite))

            Case "RID"
                TemporaryString = CashRecipeHtml.Id

            Case "RACTUALNET"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsActualNet))

            Case "RISERRORRECIPE"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsErrorRecipe))

            Case "RISCHECK"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsCheck))

            Case "RNOCONVERSION"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsNoConversion))

            Case "RISONLINERECIPE"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsOnlineRecipe))

            Case "RSENDING"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsSending))

            Case "RVERIFING"
                TemporaryString = CStr(mBoolToInt(CashRecipeHtml.IsVerifing))

            Case "RNAME"
                'K ukladane promenne je prirazena linka prekladace
                TemporaryString = System.Net.WebUtility.HtmlEncode(mTranslateText(CashRecipeHtml.Name, CashRecipeHtml.Language, ""))

            Case "RNOTE"
                'K ukladane promenne je prirazena linka prekladace
                TemporaryString = ReplacedString(System.Net.WebUtility.HtmlEncode(mTranslateText(CashRecipeHtml.Note, CashRecipeHtml.Language, "")), Chr(13) & Chr(10), "<br>")

            Case "RISNOTE"
                ' A note counts as present only if it has characters other than spaces.
                If Trim(CashRecipeHtml.Note) = "" Then
                    TemporaryString = "0"
                Else
                    TemporaryString = "1"
                End If

            Case "RSTATUS"
                TemporaryString = CStr(CashRecipeHtml.Status)

            Case "RRATING"
                TemporaryString = CStr(CashRecipeHtml.Rating)

            Case "RTIME"
                ' A time of zero renders as empty rather than "0".
                If CashRecipeHtml.Time = 0 Then
                    TemporaryString = ""
                Else
                    TemporaryString = CStr(CashRecipeHtml.Time)
                End If

            Case "RUNIT"
                If Trim(CashRecipeHtml.Unit) = "" Then
                    ' Without a stored unit, the text comes from the language table and is
                    ' lowercased. A BodyCount of 1 to 4 uses MAI00155, and 5 or more uses
                    ' MAI00156; for example, 4 picks the first and 5 the second. A count of 0 or
                    ' below leaves the result empty.
                    If CashRecipeHtml.BodyCount > 0 And CashRecipeHtml.BodyCount < 5 Then
                        TemporaryString = LCase(Lng("MAI00155"))
                    ElseIf CashRecipeHtml.BodyCount > 0 And CashRecipeHtml.BodyCount > 4 Then
                        TemporaryString = LCase(Lng("MAI00156"))
                    End If
                Else
                    TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.Unit)
                End If

            Case "RUSERITEM1"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.UserItem1)

            Case "RUSERITEM2"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.UserItem2)

            Case "RUSERITEM3"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.UserItem3)

            Case "RSHOWUSERITEM1"
                TemporaryString = CStr(mBoolToInt(App.UserFieldDefVisible1))

            Case "RSHOWUSERITEM2"
                TemporaryString = CStr(mBoolToInt(App.UserFieldDefVisible2))

            Case "RSHOWUSERITEM3"
                TemporaryString = CStr(mBoolToInt(App.UserFieldDefVisible3))

            Case "RUSERITEMNAME1"
                TemporaryString = App.UserFieldDefName1

            Case "RUSERITEMNAME2"
                TemporaryString = App.UserFieldDefName2

            Case "RUSERITEMNAME3"
                TemporaryString = App.UserFieldDefName3

            Case "RWWW"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.WWW)

            Case "RPACK"
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashRecipeHtml.Pack)

            Case "RLANGUAGE"
                TemporaryString = CashRecipeHtml.Language

            Case "RVIDEO"
                TemporaryString = CashRecipeHtml.Video

            Case "RSHOPPINGLISTNAME"
                ' Only the name is HTML-encoded here; the rows below encode each part separately.
                TemporaryString = System.Net.WebUtility.HtmlEncode(CashShoppingList.Name)

            Case "RSHOPPINGLISTITEMS", "RSHOPPINGLISTITEMS2"
                sBoldAdd = ""
                If UCase(Polozka) = "RSHOPPINGLISTITEMS2" Then
                    ' The second variant prefixes every kept row with a checkbox image from the
                    ' print template folder. The first variant adds no prefix.
                    sBoldAdd = "<img border=""0"" src=""file:///" & App.Path & "\Templates\PrintShoppingList\checkbox.gif"" align=""absmiddle""> "
                End If

                ' Rows are built like the ingredient lines, with the same blank-row and "0" unit
                ' filtering but without title bolding. If the Row array is Nothing, UBound raises
                ' an error that is skipped here and reported at the end.
                For Dalsi = 0 To UBound(CashShoppingList.Row)
                    RowSum = ""
                    'Pridani Quantity do jednoho radku
                    If Not Trim(CashShoppingList.Row(Dalsi).Quantity) = "" Then
                        RowSum = RowSum & System.Net.WebUtility.HtmlEncode(CashShoppingList.Row(Dalsi).Quantity) & " "
                    End If

                    'Pridani Unit do jednoho radku
                    If Not Trim(CashShoppingList.Row(Dalsi).Unit) = "" And Not Trim(CashShoppingList.Row(Dalsi).Unit) = "0" Then
                        RowSum = RowSum & System.Net.WebUtility.HtmlEncode(CashShoppingList.Row(Dalsi).Unit) & " "
                    End If

                    'Pridani Caption do jednoho radku
                    If Not Trim(CashShoppingList.Row(Dalsi).Caption) = "" Then
                        RowSum = RowSum & System.Net.WebUtility.HtmlEncode(CashShoppingList.Row(Dalsi).Caption)
                    End If

                    'Pokud radek obsahuje alespon jednu polozku, je pridana na konec celeho retezce
                    If Not Trim(RowSum) = "" Then
                        TemporaryString = TemporaryString & sBoldAdd & RowSum & "<br>"
                    End If
                Next

            Case "RMENUPERIOD"
                TemporaryString = CashCallendarRecipes.Period

            Case "RMENUDAY"
                ' Row1 carries both the day label and the breakfast recipes, while Row2 and Row3
                ' carry lunch and dinner. The forms without a suffix read the first day.
                TemporaryString = CashCallendarRecipes.Row1(0).DateText

            Case "RMENUDAY1", "RMENUDAY2", "RMENUDAY3", "RMENUDAY4", "RMENUDAY5", "RMENUDAY6", "RMENUDAY7"
                ' The trailing digit picks the day, one-based: RMENUDAY3 reads Row1(2). Only the
                ' digits 1–7 reach this case, so the index stays between 0 and 6.
                TemporaryString = CashCallendarRecipes.Row1(CInt(Right(Polozka, 1)) - 1).DateText

            Case "RBREAKFAST"
                TemporaryString = CashCallendarRecipes.Row1(0).Recipes

            Case "RBREAKFAST1", "RBREAKFAST2", "RBREAKFAST3", "RBREAKFAST4", "RBREAKFAST5", "RBREAKFAST6", "RBREAKFAST7"
                TemporaryString = CashCallendarRecipes.Row1(CInt(Right(Polozka, 1)) - 1).Recipes

            Case "RLUNCH"
                TemporaryString = CashCallendarRecipes.Row2(0).Recipes

            Case "RLUNCH1", "RLUNCH2", "RLUNCH3", "RLUNCH4", "RLUNCH5", "RLUNCH6", "RLUNCH7"
                TemporaryString = CashCallendarRecipes.Row2(CInt(Right(Polozka, 1)) - 1).Recipes

            Case "RDINNER"
                TemporaryString = CashCallendarRecipes.Row3(0).Recipes

            Case "RDINNER1", "RDINNER2", "RDINNER3", "RDINNER4", "RDINNER5", "RDINNER6", "RDINNER7"
                TemporaryString = CashCallendarRecipes.Row3(CInt(Right(Polozka, 1)) - 1).Recipes

            Case "RISTRANSLATED"
                ' TranslateRecipe decides from the recipe language whether translation applies,
                ' and the answer is rendered as "1" or "0".
                If TranslateRecipe(CashRecipeHtml.Language) Then
                    TemporaryString = "1"
                Else
                    TemporaryString = "0"
                End If

            Case Else
                If UCase(Left(Polozka, 8)) = "RLNGURL_" Then
                    ' For RLNGURL_ names, the part after the 8-character prefix is uppercased and
                    ' looked up with Lng, and the result goes through mGoogleConvert. For example,
                    ' rlngurl_abc looks up ABC.
                    TemporaryString = mGoogleConvert(CStr(Lng(UCase(Right(Polozka, Len(Polozka) - 8)))))

                ElseIf UCase(Left(Polozka, 5)) = "RLNG_" Then
                    ' The text for the uppercased key after the 5-character prefix is returned
                    ' directly from the language table, without HTML encoding.
                    TemporaryString = CStr(Lng(UCase(Right(Polozka, Len(Polozka) - 5))))

                ElseIf Len(Polozka) > 1 Then
                    ' Any other name loses its first character and is returned as a tag, so "Rfoo"
                    ' becomes "<EK_FOO>".
                    TemporaryString = "<EK_" & UCase(Right(Polozka, Len(Polozka) - 1)) & ">"
                Else
                    ' A one-character name is kept whole, and an empty name gives "<EK_>".
                    TemporaryString = "<EK_" & UCase(Polozka) & ">"
                End If
        End Select

        ' The result is assigned before the error check, so even after an error the caller
        ' receives whatever was built up to the failing line.
        HtmlPolozka = TemporaryString
        If Err.Number = 0 Then Exit Function
        ' The error is reported with a fixed message key and code, the error description, the last
        ' DLL error and the error number. Err is then cleared so the caller does not inherit it.
        ShowError(Lng("ERR00007"), "ERFU94066", Err.Description, CStr(Err.LastDllError), CStr(Err.Number))
        Err.Clear()
    End Function

End Module

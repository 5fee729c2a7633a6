' Builds a recipe filter for the main grid from this dialog's controls. SelectEvent turns each
' filled-in field into a bracketed SQL condition on the Recipe table (alias A) and joins them with
' AND. While the dialog is open, leaving most controls starts the Tim timer, whose tick calls
' mShowEvent to count the matching recipes with the current filter; the load and clear handlers
' call mShowEvent directly. OK stores the same filter text in App.QuickOmezeni1 and reloads
' FMain's grid with it. Neutral control states (empty text, indeterminate check box, default date
' range, zero time range) add no condition.
Imports System.Data.OleDb
Imports FirebirdSql.Data.FirebirdClient
Imports FirebirdSql.Data.Isql

Public Class FSearch


    Private Sub FSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lists and defaults are set up only when the caption equals this value, but the count at
        ' the end of the handler runs either way.
        If Me.Text = "_Hledani" Then
            'Language Setup
            Call Functions.LokalForm(Me)

            Call NacteniKategorie(FTCategory, True)
            Call NacteniSubKategorie(FTSubCategory)

            ' SelectEvent reads these combo boxes by SelectedIndex, not by text, so the item order
            ' these loaders produce must stay in step with the index offsets used there.
            Call NacteniHodnoceni(FTRates, True)
            Call NacteniNarocnosti(FTDifficulty, True)
            Call NacteniZemi(FTCountry, True)
            Call NacteniJazyku(FTLanguage, False, True)
            ' Unchecked rather than Indeterminate, so the first count and search exclude error
            ' recipes by default. Button_Clear restores the same state.
            FTIsErrorRecipe.CheckState = CheckState.Unchecked
            ' These two values are the "no date filter" state that SelectEvent compares against
            ' literally. Changing them here also requires changing that check and Button_Clear.
            FTDateFrom.Value = "1.1.1900"
            FTDateTo.Value = Format(Now, "dd.MM.yyyy")

            ' User fields definition
            If App.UserFieldDefVisible1 = True Then Call NacteniDefPolozek(FTUserItem1, 1)
            ' The label and combo box follow the App visibility flag, but the item list is loaded
            ' only when the field is visible. The label text is set even when it stays hidden.
            FLUserItem1.Visible = App.UserFieldDefVisible1
            FTUserItem1.Visible = App.UserFieldDefVisible1
            FLUserItem1.Text = App.UserFieldDefName1 & ":"

            If App.UserFieldDefVisible2 = True Then Call NacteniDefPolozek(FTUserItem2, 2)
            FLUserItem2.Visible = App.UserFieldDefVisible2
            FTUserItem2.Visible = App.UserFieldDefVisible2
            FLUserItem2.Text = App.UserFieldDefName2 & ":"

            If App.UserFieldDefVisible3 = True Then Call NacteniDefPolozek(FTUserItem3, 3)
            FLUserItem3.Visible = App.UserFieldDefVisible3
            FTUserItem3.Visible = App.UserFieldDefVisible3
            FLUserItem3.Text = App.UserFieldDefName3 & ":"

            ' These controls are only ever shown here, for admins. SelectEvent reads the admin
            ' check boxes and FTPack only under the same App.EKAdmin test.
            If App.EKAdmin = True Then
                FTAdminSend.Visible = True
                FTAdminSending.Visible = True
                FTIsPremiumRecipe.Visible = True
                FTPack.Visible = True
                Label14.Visible = True
            End If

        End If

        ' Shows the initial count with the default filters, including the error-recipe exclusion,
        ' already applied.
        Call mShowEvent()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The filter text is kept in App.QuickOmezeni1 and also passed to LoadMainGrid as the
        ' restriction argument.
        App.QuickOmezeni1 = SelectEvent()
        FMain.FTHledejText.BackColor = Color.White
        FMain.FTabsMain.SelectedIndex = 0
        FMain.FFTools.Visible = False
        ' The sort is passed as one string: default column, a space, then the default direction.
        Call LoadMainGrid(App.DefaultRazeni & " " & App.DefaultRazeniSmer, "", App.QuickOmezeni1, "", "", FMain.FGrid, FMain.FTInfo2)
        Me.Close()
    End Sub


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns only the body of a WHERE clause, without the keyword. Each active field appends
    ''' "(condition) AND ", and the last separator is removed at the end, so an empty form yields
    ''' "". For example, a name plus a checked Favourite box gives "(name condition) AND
    ''' (A.rFavourite = value)".
    ''' </summary>
    Function SelectEvent() As String
        Dim Query As String

        SelectEvent = ""

        Query = ""

        If FTName.Text <> "" Then
            ' Single quotes are stripped from the typed text before SplitSearch builds the
            ' condition for the named column. All six free-text fields use this same pattern with
            ' False.
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTName.Text, "'", ""), "A.rName", False) & ") AND "
        End If

        If FTIngredients.Text <> "" Then
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTIngredients.Text, "'", ""), "A.rSearchText", False) & ") AND "
        End If

        If FTProcedures.Text <> "" Then
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTProcedures.Text, "'", ""), "A.rProcedure", False) & ") AND "

        End If

        If FTNote.Text <> "" Then
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTNote.Text, "'", ""), "A.rNote", False) & ") AND "
        End If

        If FTWWW1.Text <> "" Then
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTWWW1.Text, "'", ""), "A.rWww", False) & ") AND "
        End If

        If FTAuthor.Text <> "" Then
            Query = Query & "(" & Functions.SplitSearch(ReplacedString(FTAuthor.Text, "'", ""), "A.rAuthor", False) & ") AND "
        End If

        ' Skipped only while both bounds still hold the load defaults. Each bound is converted by
        ' SaveField type 3 to a number and widened by one, so the strict comparisons still match
        ' values equal to a bound. For example, bounds of 100 and 105 give rDate > 99 AND rDate <
        ' 106.
        If Not (FTDateFrom.Value = "1.1.1900" And FTDateTo.Value = Format(Now, "dd.MM.yyyy")) Then
            Query = Query & "(A.rDate > " & (CDbl((Functions.SaveField(FTDateFrom.Value, 3))) - 1) & " AND A.rDate < " & (CDbl((Functions.SaveField(FTDateTo.Value, 3))) + 1) & ") AND "
        End If

        ' The time range is off only when both spinners are 0. Otherwise the bounds are widened by
        ' one, as for dates: 20 to 45 gives rTime > 19 AND rTime < 46.
        If Not (FTTimeFrom.Value = 0 And FTTimeTo.Value = 0) Then
            Query = Query & "(A.rTime > " & (CDbl((Functions.SaveField(FTTimeFrom.Value, 1))) - 1) & " AND A.rTime < " & (CDbl((Functions.SaveField(FTTimeTo.Value, 1))) + 1) & ") AND "
        End If

        ' The dash line is a separator entry in the category list and adds no condition.
        ' eCategoryToID supplies the ID list for the IN clause.
        If FTCategory.Text <> "" And FTCategory.Text <> "————————————" Then
            Query = Query & "(A.rCategory_ID in (" & eCategoryToID(FTCategory.Text) & ")) AND "
        End If

        If FTRates.Text <> "" Then
            ' The stored value is one below the list position, so the item at index 3 filters on
            ' rRating = 2. Difficulty and country use the same offset.
            Query = Query & "(A.rRating = " & SaveField(FTRates.SelectedIndex - 1, 1) & ") AND "
        End If

        If FTDifficulty.Text <> "" Then
            Query = Query & "(A.rDifficulty = " & SaveField(FTDifficulty.SelectedIndex - 1, 1) & ") AND "
        End If

        If FTCountry.Text <> "" Then
            Query = Query & "(A.rCountry_ID = " & SaveField(FTCountry.SelectedIndex - 1, 1) & ") AND "
        End If

        If FTSubCategory.Text <> "" Then
            ' Subcategory uses SelectedIndex with no offset, unlike rating, difficulty and
            ' country.
            Query = Query & "(A.rSubCategory_ID = " & SaveField(FTSubCategory.SelectedIndex, 1) & ") AND "
        End If

        If FTLanguage.Text <> "" Then
            ' Language is matched by its displayed text, quotes removed, passed through SaveField
            ' type 0.
            Query = Query & "(A.rLanguage = " & SaveField(ReplacedString(FTLanguage.Text, "'", ""), 0) & ") AND "
        End If

        If FTUserItem1.Text <> "" Then
            ' The chosen text of each user field is turned into its ID by mConvertUserFieldToInt,
            ' given the field number 1 to 3.
            Query = Query & "(A.rUserItem1_ID = " & SaveField(mConvertUserFieldToInt(FTUserItem1.Text, 1), 1) & ") AND "
        End If

        If FTUserItem2.Text <> "" Then
            Query = Query & "(A.rUserItem2_ID = " & SaveField(mConvertUserFieldToInt(FTUserItem2.Text, 2), 1) & ") AND "
        End If

        If FTUserItem3.Text <> "" Then
            Query = Query & "(A.rUserItem3_ID = " & SaveField(mConvertUserFieldToInt(FTUserItem3.Text, 3), 1) & ") AND "
        End If

        ' In the tri-state boxes, Indeterminate means "any". Checked or Unchecked becomes a
        ' Boolean passed to SaveField type 2.
        If FTIsOnline.CheckState <> CheckState.Indeterminate Then
            Query = Query & "(A.rIsOnlineRecipe = " & SaveField(FTIsOnline.CheckState = CheckState.Checked, 2) & ") AND "
        End If

        If FTVerifing.CheckState <> CheckState.Indeterminate Then
            Query = Query & "(A.rVerifing = " & SaveField(FTVerifing.CheckState = CheckState.Checked, 2) & ") AND "
        End If

        If FTFavourite.CheckState <> CheckState.Indeterminate Then
            Query = Query & "(A.rFavourite = " & SaveField(FTFavourite.CheckState = CheckState.Checked, 2) & ") AND "
        End If

        If FTIsBio.CheckState <> CheckState.Indeterminate Then
            Query = Query & "(A.rIsBio = " & SaveField(FTIsBio.CheckState = CheckState.Checked, 2) & ") AND "
        End If


        If FTIsOwn.CheckState <> CheckState.Indeterminate Then
            If FTIsOwn.CheckState = CheckState.Checked Then
                ' "Own" means the owner equals App.Ekucharka_ID. The unchecked case adds IS NULL
                ' explicitly, because NOT rOwner_ID = x is not true for a NULL owner, so rows with
                ' no owner would otherwise drop out.
                Query = Query & "(A.rOwner_ID = " & SaveField(App.Ekucharka_ID, 0) & ") AND "
            Else
                Query = Query & "(NOT A.rOwner_ID = " & SaveField(App.Ekucharka_ID, 0) & " OR A.rOwner_ID IS NULL" & ") AND "
            End If
        End If

        If FTIsErrorRecipe.CheckState <> CheckState.Indeterminate Then
            Query = Query & "(A.rIsErrorRecipe = " & SaveField(FTIsErrorRecipe.CheckState = CheckState.Checked, 2) & ") AND "
        End If

        If FTIsPicture.CheckState <> CheckState.Indeterminate Then
            If FTIsPicture.CheckState = CheckState.Checked Then
                Query = Query & "(A.rPicture IS NOT NULL) AND "
            Else
                ' "No picture" treats both NULL and an empty string as missing. The video test
                ' below checks only for NULL.
                Query = Query & "(A.rPicture IS NULL or A.rPicture = '') AND "
            End If
        End If

        If FTIsVideo.CheckState <> CheckState.Indeterminate Then
            If FTIsVideo.CheckState = CheckState.Checked Then
                Query = Query & "(NOT A.rVideo IS NULL) AND "
            Else
                Query = Query & "(A.rVideo IS NULL) AND "
            End If
        End If

        ' Gated on the same flag that made these controls visible in load, so their states never
        ' restrict a non-admin search.
        If App.EKAdmin = True Then

            If FTAdminSend.CheckState <> CheckState.Indeterminate Then
                Query = Query & "(A.rAdminSend = " & SaveField(FTAdminSend.CheckState = CheckState.Checked, 2) & ") AND "
            End If

            If FTAdminSending.CheckState <> CheckState.Indeterminate Then
                Query = Query & "(A.rAdminSending = " & SaveField(FTAdminSending.CheckState = CheckState.Checked, 2) & ") AND "
            End If

            If FTPack.Text <> "" Then
                Query = Query & "(A.rPack = " & SaveField(FTPack.Text, 0) & ") AND "
            End If

        End If

        ' Strips the trailing " AND " left by the last appended condition.
        Query = RemoveLastSeparator(Query, " AND ")
        SelectEvent = Query
    End Function


    ''' <summary>
    ''' Runs a count over Recipe with the current filter and shows it in FLInfo under the localized
    ''' SER00007 label. WHERE is added only for a non-blank filter, so an empty form counts every
    ''' recipe.
    ''' </summary>
    Sub mShowEvent()
        Dim TextSearch As String
        Dim CursorCount As String

        TextSearch = SelectEvent()
        If Trim(TextSearch) <> "" Then TextSearch = " WHERE " & TextSearch

        CursorCount = SelectSQL("SELECT count(*) FROM Recipe A" & TextSearch)
        FLInfo.Text = Lng("SER00007") & ": " & CursorCount

    End Sub

    Private Sub FTName_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTName.LostFocus
        ' The LostFocus handlers only enable Tim. The count runs on the next tick, so several
        ' focus changes before it fire produce a single query.
        Tim.Enabled = True
    End Sub

    Private Sub FTNote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTNote.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTProcedures_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTProcedures.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTCategory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTCategory.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTDateFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTDateFrom.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTDateTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTDateTo.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsOnline_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsOnline.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTWWW1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTWWW1.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTAuthor_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTAuthor.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTTimeFrom_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTTimeFrom.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTTimeTo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTTimeTo.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTFavourite_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTFavourite.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTVerifing_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTVerifing.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTRates_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTRates.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTDifficulty_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTDifficulty.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTCountry_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTCountry.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsBio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsBio.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsErrorRecipe_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsErrorRecipe.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsPicture_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsPicture.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsVideo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsVideo.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTSubCategory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTSubCategory.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTLanguage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem2.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem2.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem2.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem3_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem3.LostFocus
        Tim.Enabled = True
    End Sub

    ''' <summary>
    ''' Returns every control to its load-time state, then recounts. FTIsErrorRecipe goes back to
    ''' Unchecked, not Indeterminate, so error recipes stay excluded. User fields are cleared only
    ''' when visible.
    ''' </summary>
    Private Sub Button_Clear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Clear.Click

        FTName.Text = ""
        FTCategory.Text = ""
        FTIngredients.Text = ""
        FTProcedures.Text = ""
        FTNote.Text = ""

        FTDateFrom.Value = "1.1.1900"
        FTDateTo.Value = Format(Now, "dd.MM.yyyy")

        FTIsOnline.CheckState = CheckState.Indeterminate
        FTWWW1.Text = ""
        FTAuthor.Text = ""
        FTTimeFrom.Value = 0
        FTTimeTo.Value = 0

        FTIsOwn.CheckState = CheckState.Indeterminate
        FTVerifing.CheckState = CheckState.Indeterminate
        FTFavourite.CheckState = CheckState.Indeterminate


        FTRates.Text = ""
        FTDifficulty.Text = ""
        FTLanguage.Text = ""
        FTIsBio.CheckState = CheckState.Indeterminate
        FTIsErrorRecipe.CheckState = CheckState.Unchecked
        FTIsPicture.CheckState = CheckState.Indeterminate
        FTIsVideo.CheckState = CheckState.Indeterminate

        FTSubCategory.Text = ""
        FTCountry.Text = ""

        If App.UserFieldDefVisible1 = True Then FTUserItem1.Text = ""
        If App.UserFieldDefVisible2 = True Then FTUserItem2.Text = ""
        If App.UserFieldDefVisible3 = True Then FTUserItem3.Text = ""

        Call mShowEvent()

    End Sub

    ''' <summary>
    ''' Admin check boxes schedule a recount the same way as the ordinary fields.
    ''' </summary>
    Private Sub FTAdminSend_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTAdminSend.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTAdminSending_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTAdminSending.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsPremiumRecipe_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsPremiumRecipe.LostFocus
        Tim.Enabled = True
    End Sub

    ''' <summary>
    ''' Recounts once, then disables itself, so Tim acts as a one-shot delay that the next LostFocus
    ''' re-arms.
    ''' </summary>
    Private Sub Tim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Tim.Tick
        Call mShowEvent()
        Tim.Enabled = False
    End Sub

    Private Sub FTIngredients_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIngredients.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTIsOwn_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTIsOwn.LostFocus
        Tim.Enabled = True
    End Sub

    ''' <summary>
    ''' Language, like the other fields, only arms the timer on leaving focus.
    ''' </summary>
    Private Sub FTLanguage_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTLanguage.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem1_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem1.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem2_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem1.LostFocus
        Tim.Enabled = True
    End Sub

    Private Sub FTUserItem3_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTUserItem1.LostFocus
        Tim.Enabled = True
    End Sub

End Class

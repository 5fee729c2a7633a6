Partial Public Class FMain

    ''' <summary>
    ''' Označí všechny recepty v seznamu (Ctrl+A, menu Označit vše).
    ''' </summary>
    Public Sub SelectAllGrid()
        Dim i As Integer

        If FGrid.Rows.Count = 0 Then Exit Sub

        For i = 0 To FGrid.RowCount - 1
            FGrid.Item(1, i).Value = True
        Next
    End Sub

    ''' <summary>
    ''' Odebere ze seznamu řádek receptu s ID mID.
    ''' </summary>
    Public Sub mGridRowRemove(ByVal mID As String)
        Dim i As Integer

        For i = 0 To FGrid.RowCount - 1
            If FGrid.Item(0, i).Value = mID Then
                FGrid.Rows.RemoveAt(i)
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Panel importu receptu z webu: zobrazí jen položky povolené nastavením eImportItem_* (jako
    ''' FSettings.NacteniImportItems; položky uživatelských sad jen u viditelných sad) a naplní jejich seznamy.
    ''' </summary>
    Public Sub InicializeImportItems()
        Dim mKeys() As String = Split("Rating,Dificulty,Country,Bio,Subcategory,Language,UserItem1,UserItem2,UserItem3", ",")
        Dim mShow(8) As Boolean
        Dim i As Integer

        ' Visible se čte zpět jako False, dokud je skrytý GroupBox_ImportHtml, proto se stav drží v mShow.
        For i = 0 To 8
            mShow(i) = (1 = mCInt(NactiNastaveni("eImportItem_" & mKeys(i), "0")))
        Next
        mShow(6) = mShow(6) And App.UserFieldDefVisible1
        mShow(7) = mShow(7) And App.UserFieldDefVisible2
        mShow(8) = mShow(8) And App.UserFieldDefVisible3

        FTRates.Visible = mShow(0) : Label12.Visible = mShow(0)
        FTDifficulty.Visible = mShow(1) : Label13.Visible = mShow(1)
        FTCountry.Visible = mShow(2)
        FTIsBio.Visible = mShow(3)
        FTSubCategory.Visible = mShow(4)
        FTLanguage.Visible = mShow(5) : Label15.Visible = mShow(5)
        FTUserItem1.Visible = mShow(6) : FLUserItem1.Visible = mShow(6) : FLUserItem1.Text = App.UserFieldDefName1 & ":"
        FTUserItem2.Visible = mShow(7) : FLUserItem2.Visible = mShow(7) : FLUserItem2.Text = App.UserFieldDefName2 & ":"
        FTUserItem3.Visible = mShow(8) : FLUserItem3.Visible = mShow(8) : FLUserItem3.Text = App.UserFieldDefName3 & ":"

        If mShow(0) Then NacteniHodnoceni(FTRates, False)
        If mShow(1) Then NacteniNarocnosti(FTDifficulty, False)
        If mShow(2) Then NacteniZemi(FTCountry, True)
        If mShow(4) Then NacteniSubKategorie(FTSubCategory)
        If mShow(5) Then NacteniJazyku(FTLanguage, False, True)
        If mShow(6) Then NacteniDefPolozek(FTUserItem1, 1)
        If mShow(7) Then NacteniDefPolozek(FTUserItem2, 2)
        If mShow(8) Then NacteniDefPolozek(FTUserItem3, 3)
    End Sub

    ''' <summary>
    ''' Po uložení receptu importovaného z webu (FEditRecipe s FID "_IMPORT_") vyprázdní čekající import:
    ''' CashRecipeImportHtml, volby panelu importu a značky převzatých položek.
    ''' </summary>
    Public Sub ClearRecipeImportFMain()
        FTCategory.SelectedIndex = -1
        FTRates.SelectedIndex = -1
        FTDifficulty.SelectedIndex = -1
        FTLanguage.SelectedIndex = -1
        FTCountry.SelectedIndex = -1
        FTSubCategory.SelectedIndex = -1
        FTUserItem1.SelectedIndex = -1
        FTUserItem2.SelectedIndex = -1
        FTUserItem3.SelectedIndex = -1
        FTIsBio.Checked = False
        ' Až po volbách: jejich události by do vyprázdněného importu zapsaly prázdné hodnoty (-1, "0").
        CashRecipeImportHtml = New Recipe

        PictureBox24.Visible = False
        PictureBox25.Visible = False
        PictureBox26.Visible = False
        PictureBox27.Visible = False
        PictureBox28.Visible = False
        PictureBox29.Visible = False
        PictureBox30.Visible = False
        PictureBox32.Visible = False
        PictureBox36.Visible = False
    End Sub

End Class

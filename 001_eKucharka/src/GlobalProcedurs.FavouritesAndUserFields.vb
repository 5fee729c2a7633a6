Partial Module GlobalProcedurs

    ''' <summary>
    ''' Naplní menu oblíbených stránek z tabulky Www: nahoře odkazy bez složky, pod nimi každá složka jako
    ''' neaktivní nadpis se svými odkazy. Tag odkazu nese adresu (rWww) pro ItemClicked menu.
    ''' </summary>
    Public Sub LoadingFavouritMenu(ByVal mMenu As ContextMenuStrip)
        Dim aFavourite(,) As String
        Dim mFolder As String = ""
        Dim mItem As ToolStripItem

        mMenu.Items.Clear()
        aFavourite = SelectSQLArrayExpanded("SELECT rCaption, rWww, rFolder FROM Www ORDER BY rFolder ASC, rCaption ASC")
        For iCounter As Integer = 0 To UBound(aFavourite, 2)
            If aFavourite(1, iCounter) <> "" Then
                If aFavourite(2, iCounter) <> mFolder Then
                    mFolder = aFavourite(2, iCounter)
                    If mMenu.Items.Count > 0 Then mMenu.Items.Add(New ToolStripSeparator)
                    mItem = mMenu.Items.Add(mFolder)
                    mItem.Enabled = False
                End If
                mItem = mMenu.Items.Add(aFavourite(0, iCounter))
                mItem.Tag = aFavourite(1, iCounter)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Připojí do mChilds ID všech potomků uživatelské položky mID (rekurzivně přes rParent_ID) v sadě mUserDefItem.
    ''' </summary>
    Public Sub mUserFiledChilds(ByVal mID As String, ByVal mUserDefItem As Integer, ByRef mChilds() As String)
        Dim aChilds As DataTable = SelectSQLTable("SELECT rID FROM UserFields WHERE rParent_ID = @p0 AND rUserDefItem = @p1", mCInt(mID), mUserDefItem)
        If aChilds Is Nothing Then Exit Sub
        For Each mRow As DataRow In aChilds.Rows
            ' Položka, která už v seznamu je, se nepřidá znovu (ochrana proti cyklu v rParent_ID).
            If Array.IndexOf(mChilds, mRow(0).ToString) < 0 Then
                ReDim Preserve mChilds(UBound(mChilds) + 1)
                mChilds(UBound(mChilds)) = mRow(0).ToString
                mUserFiledChilds(mRow(0).ToString, mUserDefItem, mChilds)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Omezení uzlu stromu pro uživatelské položky sady mUserDefItem: "A.rUserItem&lt;n&gt;_ID in (id, ...)".
    ''' Musí začínat "A.r" (NodeSelect). Bez položek nevybere žádný recept.
    ''' </summary>
    Public Function mWriteUserFieldsSQL(ByVal mUserDefItem As Integer, ByVal mIDs() As String) As String
        Dim mList As String = ""
        For iCounter As Integer = 0 To UBound(mIDs)
            If IsNumeric(mIDs(iCounter)) Then mList = mList & CInt(mIDs(iCounter)) & ", "
        Next
        If mList = "" Then mList = "NULL"
        Return "A.rUserItem" & mUserDefItem & "_ID in (" & RemoveLastSeparator(mList, ", ") & ")"
    End Function

End Module

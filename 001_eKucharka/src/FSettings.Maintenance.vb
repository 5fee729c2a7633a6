' Maintenance handlers behind the settings form's link labels: they reconcile stored picture file
' names in Recipe and Ingredients with the files in the Main, Author and Ingredient picture
' folders, shrink large images in the Main folder, list recipes duplicated by name and procedure
' in the main grid, fill in missing recipe languages by detecting them from the procedure text,
' and run a database repair. The long-running handlers show FInfo, move its progress bar through
' InfoRepainted and hide it before a final message box. The handlers keep no shared fields. They
' act only through the database, the picture folders and the controls of FMain and FInfo.
Partial Public Class FSettings
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in two phases after confirmation. First, each of the three picture columns is cleared
    ''' for records whose file no longer exists. Then each folder is scanned for image files that no
    ''' record references: such a file is attached to the record whose ID matches the file name
    ''' before its first dot, and is deleted when no such record exists. mRefreshNeeded records
    ''' whether anything changed.
    ''' </summary>
    Friend Sub LinkLabel7_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel7.LinkClicked
        'Check non existing pictures
        Dim vQl As Integer
        Dim mNonPictureRecipiesIDRecepisAuthor(,) As String
        Dim mMessageRes As MsgBoxResult
        Dim mPictureName As String
        Dim mRefreshNeeded As Boolean = False
        Dim mRefreshNeeded2 As Boolean = False
        Dim mFilesArray As String()
        Dim mPicture, mID As String
        mPicture = ""

        ' Nothing is checked or changed unless the user answers Yes.
        mMessageRes = MsgBox(Lng("SET00074") & "." & vbNewLine & Lng("SET00073") & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, Lng("GLO00007"))
        If mMessageRes = MsgBoxResult.Yes Then
            'Recepies
            mNonPictureRecipiesIDRecepisAuthor = SelectSQLArrayExpanded("SELECT rID, rPicture FROM Recipe WHERE not rPicture IS NULL")
            With FInfo
                .FProgress.Value = 0
                .Show()
                ' Maximum is the last index, not the count, so the final InfoRepainted(vQl) lands
                ' exactly on Maximum; for 5 rows UBound is 4 and the loop reports 0 to 4.
                .FProgress.Maximum = UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                .FInfoText.Text = Lng("SET00066") & " - " & LCase(Lng("SET00067")) & "..."
            End With
            FInfo.Refresh()

            For vQl = 0 To UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                ' Rows with an empty ID are skipped.
                If mNonPictureRecipiesIDRecepisAuthor(0, vQl) <> "" Then
                    ' The column holds a file name relative to the Main subfolder. Author and
                    ' Ingredient pictures are checked below in the same way against their own
                    ' folders.
                    mPictureName = App.Path & "\" & App.PicturesPath & "\Main\" & mNonPictureRecipiesIDRecepisAuthor(1, vQl)
                    If Not System.IO.File.Exists(mPictureName) Then
                        ' Only this record's column is cleared. The record and any other picture
                        ' column stay as they are.
                        ExecuteSQL("UPDATE Recipe SET rPicture = NULL WHERE rID = " & SaveField(mNonPictureRecipiesIDRecepisAuthor(0, vQl), 0), "")
                        mRefreshNeeded = True
                    End If
                End If
                InfoRepainted(vQl)
            Next
            'Recepies AUTHOR
            mNonPictureRecipiesIDRecepisAuthor = SelectSQLArrayExpanded("SELECT rID, rPictureAuthor FROM Recipe WHERE not rPictureAuthor IS NULL")
            With FInfo
                .FProgress.Value = 0
                .FProgress.Maximum = UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                .FInfoText.Text = Lng("SET00066") & " - " & LCase(Lng("SET00068")) & "..."
            End With
            FInfo.Refresh()

            For vQl = 0 To UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                If mNonPictureRecipiesIDRecepisAuthor(0, vQl) <> "" Then
                    mPictureName = App.Path & "\" & App.PicturesPath & "\Author\" & mNonPictureRecipiesIDRecepisAuthor(1, vQl)
                    If Not System.IO.File.Exists(mPictureName) Then
                        ExecuteSQL("UPDATE Recipe SET rPictureAuthor = NULL WHERE rID = " & SaveField(mNonPictureRecipiesIDRecepisAuthor(0, vQl), 0), "")
                        mRefreshNeeded = True
                    End If
                End If
                InfoRepainted(vQl)
            Next
            'Ingredients
            mNonPictureRecipiesIDRecepisAuthor = SelectSQLArrayExpanded("SELECT rID, rPicture FROM Ingredients WHERE not rPicture IS NULL")
            With FInfo
                .FProgress.Value = 0
                .FProgress.Maximum = UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                .FInfoText.Text = Lng("SET00066") & " - " & LCase(Lng("SET00069")) & "..."
            End With
            FInfo.Refresh()

            For vQl = 0 To UBound(mNonPictureRecipiesIDRecepisAuthor, 2)
                If mNonPictureRecipiesIDRecepisAuthor(0, vQl) <> "" Then
                    mPictureName = App.Path & "\" & App.PicturesPath & "\Ingredient\" & mNonPictureRecipiesIDRecepisAuthor(1, vQl)
                    If Not System.IO.File.Exists(mPictureName) Then
                        ExecuteSQL("UPDATE Ingredients SET rPicture = NULL WHERE rID = " & SaveField(mNonPictureRecipiesIDRecepisAuthor(0, vQl), 0), "")
                        mRefreshNeeded = True
                    End If
                End If
                InfoRepainted(vQl)
            Next

            'Unassigned images
            'Recepies
            FInfo.FProgress.Value = 0
            mFilesArray = System.IO.Directory.GetFiles(App.Path & "\" & App.PicturesPath & "\Main\")


            ' GetFiles returns an empty array for an empty folder, so UBound is -1 and the
            ' progress setup and loop are skipped.
            If UBound(mFilesArray) > -1 Then
                FInfo.FProgress.Maximum = UBound(mFilesArray)
                FInfo.FInfoText.Text = Lng("SET00070") & " - " & LCase(Lng("SET00067")) & "..."
                FInfo.Refresh()
                For vQl = 0 To UBound(mFilesArray)
                    ' Only the last four characters are compared, case-insensitively, so files
                    ' such as .jpeg or .png are neither attached nor deleted.
                    If LCase(Strings.Right(mFilesArray(vQl), 4)) = ".gif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".jpg" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".tif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".bmp" Then
                        ' mFileSuck's result is both what is looked up in rPicture and what is
                        ' written back when the file gets attached.
                        mPicture = mFileSuck(mFilesArray(vQl))
                        ' Files already referenced by some recipe are left alone.
                        If SelectSQL("SELECT rID FROM Recipe WHERE rPicture = " & SaveField(mPicture, 0)) = "" Then
                            ' Everything after the first dot is cut off, so "12.jpg" becomes "12."
                            ' and then goes through RemoveLastSeparator to give the candidate ID.
                            ' A name without any dot makes InStr return 0, Left returns "", and
                            ' the file is deleted below.
                            mPicture = Strings.Left(mPicture, InStr(mPicture, ".", CompareMethod.Binary))
                            mPicture = RemoveLastSeparator(mPicture, ".")
                            If mPicture <> "" Then
                                mID = SelectSQL("SELECT rId FROM Recipe WHERE rID = " & SaveField(mPicture, 0))
                                If mID <> "" Then
                                    ' The record gets the full file name, extension included, not
                                    ' the bare ID.
                                    ExecuteSQL("UPDATE Recipe SET rPicture = " & SaveField(mFileSuck(mFilesArray(vQl)), 0) & " WHERE rID = " & SaveField(mID, 0), "")
                                Else
                                    ' No recipe has this ID, so the unreferenced file is removed
                                    ' from disk.
                                    System.IO.File.Delete(mFilesArray(vQl))
                                End If
                            Else
                                System.IO.File.Delete(mFilesArray(vQl))
                            End If
                            ' Set for both outcomes, attach and delete, so the summary message
                            ' reports a change either way.
                            mRefreshNeeded = True
                        End If
                    End If
                    InfoRepainted(vQl)
                Next
            End If

            'RecepiesAuthor
            FInfo.FProgress.Value = 0
            ' Same rules for the Author folder, matched against rPictureAuthor but with IDs still
            ' taken from Recipe.
            mFilesArray = System.IO.Directory.GetFiles(App.Path & "\" & App.PicturesPath & "\Author\")

            If UBound(mFilesArray) > -1 Then
                FInfo.FProgress.Maximum = UBound(mFilesArray)
                FInfo.FInfoText.Text = Lng("SET00070") & " - " & LCase(Lng("SET00068")) & "..."
                FInfo.Refresh()
                For vQl = 0 To UBound(mFilesArray)
                    If LCase(Strings.Right(mFilesArray(vQl), 4)) = ".gif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".jpg" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".tif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".bmp" Then
                        mPicture = mFileSuck(mFilesArray(vQl))
                        If SelectSQL("SELECT rID FROM Recipe WHERE rPictureAuthor = " & SaveField(mPicture, 0)) = "" Then
                            mPicture = Strings.Left(mPicture, InStr(mPicture, ".", CompareMethod.Binary))
                            mPicture = RemoveLastSeparator(mPicture, ".")
                            If mPicture <> "" Then
                                mID = SelectSQL("SELECT rId FROM Recipe WHERE rID = " & SaveField(mPicture, 0))
                                If mID <> "" Then
                                    ExecuteSQL("UPDATE Recipe SET rPictureAuthor = " & SaveField(mFileSuck(mFilesArray(vQl)), 0) & " WHERE rID = " & SaveField(mID, 0), "")
                                Else
                                    System.IO.File.Delete(mFilesArray(vQl))
                                End If
                            Else
                                System.IO.File.Delete(mFilesArray(vQl))
                            End If
                            mRefreshNeeded = True
                        End If
                    End If
                    InfoRepainted(vQl)
                Next
            End If

            'Ingredients
            FInfo.FProgress.Value = 0
            ' Same rules for the Ingredient folder, matched against and attached to the
            ' Ingredients table.
            mFilesArray = System.IO.Directory.GetFiles(App.Path & "\" & App.PicturesPath & "\Ingredient\")

            If UBound(mFilesArray) > -1 Then
                FInfo.FProgress.Maximum = UBound(mFilesArray)
                FInfo.FInfoText.Text = Lng("SET00070") & " - " & LCase(Lng("SET00069")) & "..."
                FInfo.Refresh()
                For vQl = 0 To UBound(mFilesArray)
                    If LCase(Strings.Right(mFilesArray(vQl), 4)) = ".gif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".jpg" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".tif" Or LCase(Strings.Right(mFilesArray(vQl), 4)) = ".bmp" Then
                        mPicture = mFileSuck(mFilesArray(vQl))
                        If SelectSQL("SELECT rID FROM Ingredients WHERE rPicture = " & SaveField(mPicture, 0)) = "" Then
                            mPicture = Strings.Left(mPicture, InStr(mPicture, ".", CompareMethod.Binary))
                            mPicture = RemoveLastSeparator(mPicture, ".")
                            If mPicture <> "" Then
                                mID = SelectSQL("SELECT rId FROM Ingredients WHERE rID = " & SaveField(mPicture, 0))
                                If mID <> "" Then
                                    ExecuteSQL("UPDATE Ingredients SET rPicture = " & SaveField(mFileSuck(mFilesArray(vQl)), 0) & " WHERE rID = " & SaveField(mID, 0), "")
                                Else
                                    System.IO.File.Delete(mFilesArray(vQl))
                                End If
                            Else
                                System.IO.File.Delete(mFilesArray(vQl))
                            End If
                            mRefreshNeeded = True
                        End If
                    End If
                    InfoRepainted(vQl)
                Next
            End If

            FInfo.Hide()
            ' The closing message depends only on whether any column was cleared, any file
            ' attached or any file deleted.
            If mRefreshNeeded Then
                MsgBox(Lng("SET00071") & ".", MsgBoxStyle.Information, Lng("ERR00015"))
            Else
                MsgBox(Lng("SET00072") & ".", MsgBoxStyle.Information, Lng("ERR00015"))
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each folder named in mRelatedDirectory, copies its files into Temp\Tmp2 and measures
    ''' each .jpg or .gif copy by loading it into FMain.FmPicture. An original larger than 350
    ''' pixels on either side is deleted and rebuilt from its copy through SaveImage. Reading from
    ''' copies matters because Image.FromFile keeps its source file locked while the image is in
    ''' use, and the original path must be deleted and rewritten.
    ''' </summary>
    Private Sub LinkLabel8_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel8.LinkClicked
        Dim vQl As Integer, vQi As Long
        Dim mFilesArray() As String
        Dim mWrkTemp As String
        Dim mDirectoryList() As String
        ' Split on "Main" yields a one-element array. Adding comma-separated folder names here
        ' would process them too.
        Dim mRelatedDirectory() As String = Split("Main", ",")
        ReDim Preserve mDirectoryList(0)
        Dim intWidth, intHeight As Long

        With FInfo
            .FProgress.Value = 0
            .Show()
            .FInfoText.Text = Lng("SET00070") & " ..."
        End With
        FInfo.Refresh()
        For vQl = 0 To UBound(mRelatedDirectory)
            ClearDirectory(App.Path & "\Temp\Tmp2")
            mFilesArray = System.IO.Directory.GetFiles(App.Path & "\Temp\Tmp2")
            ' Work goes ahead only if Tmp2 holds at most one file after ClearDirectory.
            If UBound(mFilesArray) = 0 Or UBound(mFilesArray) = -1 Then
                Dim mDirectoryPath As String = App.Path & "\" & App.PicturesPath & "\" & mRelatedDirectory(vQl)
                mFilesArray = System.IO.Directory.GetFiles(mDirectoryPath)
                ' Here Maximum is the file count, one more than the highest index reported, so the
                ' bar ends one step short of full.
                FInfo.FProgress.Maximum = UBound(mFilesArray) + 1
                For vQi = 0 To UBound(mFilesArray)
                    InfoRepainted(vQi)
                    mWrkTemp = App.Path & "\Temp\Tmp2\" & mFileSuck(mFilesArray(vQi))
                    System.IO.File.Copy(mFilesArray(vQi), mWrkTemp)
                Next

                mFilesArray = System.IO.Directory.GetFiles(App.Path & "\Temp\Tmp2")
                FInfo.FProgress.Maximum = UBound(mFilesArray) + 1
                For vQi = 0 To UBound(mFilesArray)
                    InfoRepainted(vQi)
                    If LCase(Strings.Right(mFilesArray(vQi), 4)) = ".jpg" Or LCase(Strings.Right(mFilesArray(vQi), 4)) = ".gif" Then
                        FMain.FmPicture.Image = System.Drawing.Image.FromFile(mFilesArray(vQi).Replace("\"c, IO.Path.DirectorySeparatorChar))
                        FMain.FmPicture.SizeMode = PictureBoxSizeMode.AutoSize
                        intHeight = FMain.FmPicture.Image.Height
                        intWidth = FMain.FmPicture.Image.Width
                        ' Either dimension alone triggers the resize: 400×300 is rewritten,
                        ' 350×350 is left as is.
                        If intWidth > 350 Or intHeight > 350 Then
                            mWrkTemp = App.Path & "\" & App.PicturesPath & "\" & mRelatedDirectory(vQl) & "\" & mFileSuck(mFilesArray(vQi))
                            System.IO.File.Delete(mWrkTemp)
                            ' Writes to the original's path from the temporary copy, with 350 as
                            ' the size argument.
                            SaveImage(mFilesArray(vQi), mWrkTemp, 350)
                        End If
                    End If
                Next
            End If
        Next
        FInfo.Hide()
        MsgBox(Lng("SET00072") & ".", MsgBoxStyle.Information, Lng("SET00089"))
    End Sub

    ''' <summary>
    ''' Collects the IDs of recipes whose name occurs in some name-and-procedure group with more
    ''' than one recipe, and hands them to LoadMainGrid as a filter. It then hides the progress form
    ''' and this form so the filtered grid on FMain is visible.
    ''' </summary>
    Private Sub LinkLabel9_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel9.LinkClicked
        'Finds dublicated recipies by name
        Dim mIDs As String
        Dim vQl As Integer
        Dim mTempArray() As String

        mIDs = ""
        With FInfo
            .FProgress.Value = 0
            .FProgress.Maximum = 1
            .Show()
            .FInfoText.Text = Lng("SET00098") & "..."
        End With
        FInfo.Refresh()

        ' Hides the import and tools panels and selects the first tab so that the grid is what the
        ' user sees.
        FMain.GroupBox_ImportHtml.Visible = False
        FMain.FFTools.Visible = False
        FMain.FTabsMain.SelectedIndex = 0

        ' The subquery groups by name and procedure, but the outer query matches on name alone, so
        ' every recipe sharing a duplicated name is collected. The grid filter below narrows this
        ' to recipes that also share the procedure.
        mTempArray = SelectSQLArray("SELECT A.rID FROM Recipe A WHERE A.rname in (SELECT A1.rname FROM recipe A1 group by A1.rname, A1.rprocedure HAVING count(A1.rid) > 1) ORDER BY A.Rname")
        ' When more than 201 IDs come back, the array is resized to exactly 501 elements, keeping
        ' the first 501. With 300 IDs, slots 300 to 500 are left unset.
        If UBound(mTempArray) > 200 Then ReDim Preserve mTempArray(500)
        For vQl = 0 To UBound(mTempArray)
            ' Each ID becomes a quoted SQL literal with embedded apostrophes doubled, so "a'b"
            ' becomes 'a''b', followed by a comma.
            mIDs = mIDs & "'" & Replace(mTempArray(vQl), "'", "''") & "',"
        Next

        ' Removes the trailing comma left by the loop so the list can sit inside IN (...).
        mIDs = RemoveLastSeparator(mIDs, ",")

        ' The grid is limited to recipes whose procedure is shared by another recipe of the same
        ' name among the collected IDs.
        LoadMainGrid("A.rName ASC", "", "(A.rprocedure in (SELECT A2.rprocedure FROM recipe A2 WHERE A2.rname = A.rname AND A2.rID in (" & mIDs & ") group by A2.rname, A2.rprocedure HAVING count(A2.rid) > 1))", "", "", FMain.FGrid, FMain.FTInfo2)

        FInfo.Hide()
        ' Hides the settings form itself, leaving FMain in front with the duplicate list.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Detects a language for every recipe whose language is null or empty and whose procedure is
    ''' not null. It detects from the procedure text, converts the result with eIDToLanguageTo and
    ''' stores it on the record.
    ''' </summary>
    Private Sub LinkLabel10_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel10.LinkClicked
        Dim mWrkTmp As Long = 0
        ' An exception ends the run with its message instead of the completion message.
        Try
            Dim mResults(,) As String
            Dim mLanguage As String
            Dim vQl As Long
            With FInfo
                mResults = SelectSQLArrayExpanded("SELECT rID, rProcedure FROM Recipe WHERE (rLanguage is NULL or rLanguage = '') AND rProcedure is not NULL")
                ' A result made of a single row with an empty first ID counts as nothing found, so
                ' FInfo is not shown.
                If UBound(mResults, 2) > 0 Or mResults(0, 0) <> "" Then
                    .FProgress.Value = 0
                    .Show()
                    .FProgress.Maximum = UBound(mResults, 2)
                    .FInfoText.Text = Lng("SET00096") & "..."
                    FInfo.Refresh()
                End If

            End With

            For vQl = 0 To UBound(mResults, 2)
                ' Rows whose ID or procedure is empty are skipped.
                If (mResults(0, vQl) <> "" And mResults(1, vQl) <> "") Then
                    mLanguage = eIDToLanguageTo(mDetectLanguageForTranslate(mResults(1, vQl)))
                    ' Recipes whose detection maps to "" keep their empty language.
                    If mLanguage <> "" Then
                        ExecuteSQL("UPDATE Recipe SET rLanguage = " & SaveField(mLanguage, 0) & " WHERE rID = '" & Replace(mResults(0, vQl), "'", "''") & "'", "")
                        ' Progress moves with mWrkTmp, the number of recipes updated so far, not
                        ' with the loop index, so the bar stops short whenever some detections
                        ' give no language.
                        InfoRepainted(mWrkTmp)
                        mWrkTmp = mWrkTmp + 1
                    End If
                End If
            Next
            FInfo.Hide()
            MsgBox(Lng("SET00072") & ".", MsgBoxStyle.Information, Lng("ERR00015"))
        Catch ex As Exception
            ' FInfo is hidden on failure as well, and the exception's message replaces the
            ' completion message.
            FInfo.Hide()
            MsgBox(ex.Message, MsgBoxStyle.Critical, Lng("ERR00011"))
        End Try
    End Sub

    ''' <summary>
    ''' Asks for confirmation, then runs mRepairDatabase. Its Boolean result chooses the success or
    ''' failure message, and whatever text it leaves in mOutput is appended to either message.
    ''' </summary>
    Private Sub LinkLabel11_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel11.LinkClicked
        Dim mOutput As String = ""
        If MsgBox(Lng("SET00065") & "." & vbCrLf & Lng("SET00073") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("GLO00007")) = MsgBoxResult.Yes Then
            If mRepairDatabase(mOutput) Then
                MsgBox(Lng("SET00072") & "." & vbCrLf & mOutput, MsgBoxStyle.Information, Lng("ERR00015"))
            Else
                MsgBox(Lng("ERR00026") & "!" & vbCrLf & Lng("ERR00027") & "." & vbCrLf & vbCrLf & mOutput, MsgBoxStyle.Critical, Lng("ERR00011"))
            End If
        End If
    End Sub
End Class

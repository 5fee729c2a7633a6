Imports System.IO

Partial Public Class FMain

    ''' <summary>
    ''' Na pozadí po startu: odeslání vlastních neodeslaných receptů na FTP server (SendRecipe).
    ''' </summary>
    Private Sub FMainWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles FMainWorker.DoWork
        SendRecipe()
    End Sub

#Region " --- Export --- "

    ''' <summary>
    ''' Export označených receptů (bez označení aktuálního) do zvoleného souboru .ecf, na přání odeslání emailem
    ''' (mSendMail: výchozí emailový klient nebo SMTP podle nastavení).
    ''' </summary>
    Private Sub ButtonTool_Export_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Export.Click
        Dim mResult As String

        eSetSelect(FGrid)
        If SelectedIds(0) = "" Then Exit Sub

        Dim mDialog As New SaveFileDialog
        mDialog.Filter = "eKuchařka (*.ecf)|*.ecf"
        mDialog.InitialDirectory = App.ExportUmisteniCWR
        If mDialog.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        App.ExportUmisteniCWR = Path.GetDirectoryName(mDialog.FileName)

        mResult = mExportRecipes(mDialog.FileName)
        If mResult <> "True" Then
            MsgBox(Lng("ERR00011") & ": " & mResult, MsgBoxStyle.Critical, Lng("EXP00001"))
        ElseIf MsgBox(Lng("EXP00003") & "?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, Lng("EXP00001")) = MsgBoxResult.Yes Then
            If Not mSendMail(mDialog.FileName, Lng("EXP00001"), "", Lng("EXP00001")) Then MsgBox(Lng("SET00056") & ".", MsgBoxStyle.Exclamation, Lng("EXP00001"))
        End If
    End Sub

    ''' <summary>
    ''' Vyexportuje recepty ze SelectedIds do souboru mFile; vrací výsledek eExportECF ("True", "False" nebo text chyby).
    ''' Mimo režim EKAdmin čísluje eExportECF soubory po 200 receptech (název00.ecf, název01.ecf, ...); první dostane jméno mFile.
    ''' </summary>
    Friend Function mExportRecipes(ByVal mFile As String) As String
        Dim mIDs As String = "", mName As String = Path.GetFileNameWithoutExtension(mFile), mFolder As String = Path.GetDirectoryName(mFile)

        For Each mID As String In SelectedIds
            mIDs = mIDs & ",'" & Replace(mID, "'", "''") & "'"
        Next
        ' Přepsání souboru potvrdil dialog. eExportECF bere jen recepty s prázdným rTemp.
        If File.Exists(mFile) Then File.Delete(mFile)
        ExecuteSQL("UPDATE Recipe SET rTemp = NULL WHERE rTemp is not NULL", "")

        mExportRecipes = eExportECF(mFolder, mName, mName, "", True, "SELECT rID FROM Recipe WHERE rID IN (" & Mid(mIDs, 2) & ")")
        If mExportRecipes = "True" And Not File.Exists(mFile) Then File.Move(mFolder & "\" & mName & "00.ecf", mFile)
    End Function

    Private Sub ButtonTool_Export_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Export.MouseEnter
        Try
            ButtonTool_Export.Image = Pict_ToolMain2.Images.Item(17)
        Catch
        End Try
    End Sub

    Private Sub ButtonTool_Export_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTool_Export.MouseLeave
        Try
            ButtonTool_Export.Image = Pict_ToolMain2.Images.Item(16)
        Catch
        End Try
    End Sub

#End Region

#Region " --- EKAdmin --- "

    Private Sub Button_GenerovatBalicek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_GenerovatBalicek.Click
        FGenerateRecipePack.ShowDialog()
    End Sub

    ''' <summary>
    ''' Kontrola neexistujících obrázků (NK_Pictures), stejná jako v nastavení.
    ''' </summary>
    Private Sub Button_NeexistPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_NeexistPicture.Click
        FSettings.LinkLabel7_LinkClicked(sender, Nothing)
    End Sub

#End Region

End Class

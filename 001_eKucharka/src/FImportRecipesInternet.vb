Public Class FImportRecipesInternet

    Private Sub FImportRecipesInternet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.Text = "_Obrázek" Then LokalForm(Me)
    End Sub

    ''' <summary>
    ''' Same chooser as FEditRecipe's FBPicture: the full path goes to FTPictureInfo, and the caller
    ''' copies it to the grid cell.
    ''' </summary>
    Private Sub FBPicture_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FBPicture.Click
        With OpenFileDialog1
            .CheckFileExists = True
            .Filter = "All Image Formats (*.bmp;*.jpg;*.jpeg;*.gif;*.tif)|*.bmp;*.jpg;*.jpeg;*.gif;*.tif|Bitmaps (*.bmp)|*.bmp|GIFs (*.gif)|*.gif|JPEGs (*.jpg)|*.jpg;*.jpeg|TIFs (*.tif)|*.tif"
            .FilterIndex = 1
            .FileName = ""
            If .ShowDialog = Windows.Forms.DialogResult.OK AndAlso .FileName <> "" Then
                FTPictureInfo.Text = .FileName.Replace(IO.Path.DirectorySeparatorChar, "\"c)
                FPicture.Image = Image.FromFile(.FileName)
            End If
        End With
    End Sub

    Private Sub FImportRecipesInternet_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The caller keeps the cell's value while FStorno is checked; the form is reused, so the
        ' state is set on every close.
        FStorno.Checked = (Me.DialogResult <> Windows.Forms.DialogResult.OK)
    End Sub
End Class

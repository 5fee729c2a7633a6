''' <summary>
''' Estimates blood alcohol and the hours needed to break it down, from drink amount, alcohol
''' percentage, body weight, sex and metabolism type. Load localizes the form and fills the
''' metabolism list. Every input-change handler calls VypocetAlkoholu, which reads all controls
''' afresh and writes both results into labels.
''' </summary>
Public Class FAlcoholTest

    'jazykové upravy
    Private Sub FAlcoholTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'zakladní nastavení
        If Me.Text = "_Alkohol test" Then
            ' Setup runs only while the caption equals this literal text, so a form with any other
            ' caption keeps its designer defaults.
            LokalForm(Me)

            'naplnení slozky metabolismu
            Text_TypMetabolismu.Items.Clear()
            Text_TypMetabolismu.Items.Add(Lng("ALC00013"))
            Text_TypMetabolismu.Items.Add(Lng("ALC00014"))
            Text_TypMetabolismu.Items.Add(Lng("ALC00015"))
            ' Starts on the middle entry, which the calculation maps to 0.15 per hour.
            Text_TypMetabolismu.SelectedIndex = 1

            'vynulování hlavních hodnot
            Label_AlkoholuKrvi.Text = "...."
            Label_PocetHodin.Text = "...."

            ToolTipInfo.SetToolTip(FInfo, Lng("ALC00016") & ".")
        End If
    End Sub

    'vypocet alkoholu v krvi
    Public Sub VypocetAlkoholu()
        ' With any numeric input at zero or no metabolism selected, the labels keep their previous
        ' text ("...." after load).
        If Text_Procenta.Value <> 0 And Text_Hmotnost.Value <> 0 And Text_MnozstviNapoje.Value <> 0 And Text_TypMetabolismu.SelectedIndex <> -1 Then
            ' A percentage above 100 or a weight of 1000 or more is also ignored without touching
            ' the labels.
            If Text_Procenta.Value <= 100 And Text_Hmotnost.Value < 1000 Then
                Dim Metoda As Double, AlkoholKrvi As Double, OdbouraniAlkoholu As Double
                'úprava metodi
                If Text_PohlaviM.Checked = True Then Metoda = 0.68 Else Metoda = 0.55

                'vypocte množství alkoholu v krvi
                AlkoholKrvi = ((Text_MnozstviNapoje.Value * Text_Procenta.Value * 0.8) / (Text_Hmotnost.Value * Metoda))
                ' Example: 500 amount, 5 percent, 80 weight, male gives 500*5*0.8/(80*0.68) =
                ' 2000/54.4, shown as 36.7647.
                Label_AlkoholuKrvi.Text = Math.Round(AlkoholKrvi, 4)

                'podsel hodin na odbouráni alkoholu
                Select Case Text_TypMetabolismu.SelectedIndex
                    Case 0
                        ' A higher list index means a faster breakdown rate per hour, and so fewer
                        ' hours.
                        OdbouraniAlkoholu = 0.1
                    Case 1
                        OdbouraniAlkoholu = 0.15
                    Case 2
                        OdbouraniAlkoholu = 0.2
                    Case Else
                        ' Hours are AlkoholKrvi divided by this rate, e.g. 1.2 / 0.15 = 8.
                        OdbouraniAlkoholu = 0.15
                End Select

                'vypocte hodiny množství
                Label_PocetHodin.Text = Math.Round((AlkoholKrvi / OdbouraniAlkoholu), 2)
            End If
        End If
    End Sub

    'veškeré události pro vypocet
    Private Sub Text_MnozstviNapoje_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_MnozstviNapoje.ValueChanged
        ' Recalculating on every change keeps both labels in step with the current inputs.
        VypocetAlkoholu()
    End Sub

    Private Sub Text_Procenta_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_Procenta.ValueChanged
        VypocetAlkoholu()
    End Sub

    Private Sub Text_Hmotnost_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_Hmotnost.ValueChanged
        VypocetAlkoholu()
    End Sub

    Private Sub Text_TypMetabolismu_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_TypMetabolismu.SelectedIndexChanged
        VypocetAlkoholu()
    End Sub

    Private Sub Text_PohlaviZ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_PohlaviZ.CheckedChanged
        VypocetAlkoholu()
    End Sub

    ''' <summary>
    ''' Only the male button's state is read; the female button matters only as its opposite.
    ''' </summary>
    Private Sub Text_PohlaviM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_PohlaviM.CheckedChanged
        VypocetAlkoholu()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    End Sub
End Class

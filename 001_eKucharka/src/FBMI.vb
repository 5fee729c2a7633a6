''' <summary>
''' Recomputes the body mass index from height in centimetres and weight whenever either value or
''' the sex selection changes. It then shows the rounded index, a risk label looked up through Lng,
''' and a weight range for that height. Every change handler calls VypocetBMI, which first resets
''' the three result labels. The load handler localizes the form only while its caption still holds
''' the untranslated text, and resets the labels then.
''' </summary>
Public Class FBMI

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Each value change recomputes at once, so there is no separate calculate step and results
    ''' always follow the current inputs.
    ''' </summary>
    Private Sub Text_Hmotnost_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_Hmotnost.ValueChanged
        VypocetBMI()
    End Sub

    ''' <summary>
    ''' Vypocte BMI index z vysky a vahy
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub VypocetBMI()
        ' Resetting first means zero or out-of-range input leaves placeholders instead of stale
        ' results from an earlier valid entry.
        Label_BMIIndex.Text = "...."
        Label_Riziko.Text = "...."
        Label_Vaha.Text = "...."

        'aby neco vypocital, tez chce se vic jak nula
        If (Not Text_Vyska.Value = 0) And (Not Text_Hmotnost.Value = 0) Then
            ' Height must be under 300 cm and weight under 1000, otherwise the labels stay as
            ' placeholders.
            If Text_Vyska.Value < 300 And Text_Hmotnost.Value < 1000 Then
                ' Height is converted from centimetres to metres and squared. For example, 70 at
                ' 175 cm gives 70 / (1.75 * 1.75) ≈ 22.86, shown as 22.9.
                Dim bmi As Double = Text_Hmotnost.Value / ((Text_Vyska.Value / 100) * (Text_Vyska.Value / 100))

                'vypisu BMI index
                Label_BMIIndex.Text = Math.Round(bmi, 1)

                'vypisu riziko
                If Text_PohlaviM.Checked = True Then
                    'Muzi
                    Select Case bmi
                        ' Cases are tested in order, so each bound covers only values from the
                        ' previous bound up. A bmi of 24.5 is BMI00013 for men.
                        Case Is < 20.0 'mene nez 20
                            Label_Riziko.Text = Lng("BMI00012")
                        Case Is < 25.0 '20-25 
                            Label_Riziko.Text = Lng("BMI00013")
                        Case Is < 30.0 '25-30
                            Label_Riziko.Text = Lng("BMI00014")
                        Case Is < 40.0 '30-40
                            Label_Riziko.Text = Lng("BMI00015")
                        Case Else '40 a vice
                            Label_Riziko.Text = Lng("BMI00016")

                    End Select
                    'vypisu idealni vahu
                    Label_Vaha.Text = Math.Round(20 * ((Text_Vyska.Value / 100) * (Text_Vyska.Value / 100)), 1) & " - " & Math.Round((24.9 * ((Text_Vyska.Value / 100) * (Text_Vyska.Value / 100))), 1) & " kg"

                Else
                    'Zeny
                    Select Case bmi
                        ' Women's bounds sit one below men's, so the same 24.5 gives BMI00014
                        ' here. The weight range below likewise uses 19 to 23.9 instead of 20 to
                        ' 24.9.
                        Case Is < 19.0 'mene nez 19
                            Label_Riziko.Text = Lng("BMI00012") 'podvyziva
                        Case Is < 24.0 '19-24 
                            Label_Riziko.Text = Lng("BMI00013")  'optimum
                        Case Is < 29.0 '24-29
                            Label_Riziko.Text = Lng("BMI00014")   'predvahova
                        Case Is < 39.0 '29-39
                            Label_Riziko.Text = Lng("BMI00015")  'obezita
                        Case Else '39 a vice
                            Label_Riziko.Text = Lng("BMI00016")  'morbidni obezita

                    End Select
                    'vypisu idealni vahu
                    Label_Vaha.Text = Math.Round(19 * ((Text_Vyska.Value / 100) * (Text_Vyska.Value / 100)), 1) & " - " & Math.Round((23.9 * ((Text_Vyska.Value / 100) * (Text_Vyska.Value / 100))), 1) & " kg"
                End If
            End If
        End If
    End Sub

    Private Sub Text_Vyska_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_Vyska.ValueChanged
        VypocetBMI()
    End Sub

    ''' <summary>
    ''' Whenever Text_PohlaviM is not checked, VypocetBMI uses the women's bounds, whatever the
    ''' state of Text_PohlaviZ.
    ''' </summary>
    Private Sub Text_PohlaviZ_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_PohlaviZ.CheckedChanged
        VypocetBMI()
    End Sub

    Private Sub Text_PohlaviM_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Text_PohlaviM.CheckedChanged
        VypocetBMI()
    End Sub

    Private Sub FBMI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'pokud jsou texty v hlavni forme, tohle uz je prelozene
        If Me.Text = "_Index telesne hmostnosti (BMI)" Then
            ' Functions.LokalForm runs only while the caption equals the untranslated literal, so
            ' it is skipped once the caption differs from it.
            Functions.LokalForm(Me)

            'vynuluju texty
            Label_BMIIndex.Text = "...."
            Label_Riziko.Text = "...."
            Label_Vaha.Text = "...."
        End If
    End Sub
End Class

''' <summary>
''' Converts a quantity between units listed in the ConversionUnits table. Choosing a source unit
''' looks up its rType and, when that type differs from the last one loaded, refills the target list
''' with units of that type. Each change then recomputes the result from the ratio of the two units'
''' rUnitRate values. mNoChange mutes the change handlers while a list is refilled, and choosing a
''' target unit also stores it as the default unit for its type.
''' </summary>
Public Class FConvertUnit

    ''' <summary>
    ''' Type whose units are currently in FTUnit_Event, so the target list is refilled only when the
    ''' source type really changes.
    ''' </summary>
    Public mOdlType As String
    Public mNoChange As Boolean

    Private Sub FConvertUnit_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Lists are filled only when the caption is exactly this text.
        If Me.Text = "_Prevod jednotek" Then
            mNoChange = False

            LokalForm(Me)
            NacteniJednotekConvert(FTUnit, 99)

            FTUnit.Text = FTUnit_initialize.Text
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub FTUnit_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUnit.SelectedValueChanged
        If mNoChange = False Then
            mChangeUnit()
            mCalculation()
        End If
    End Sub
    Public Sub mChangeUnit()
        Dim NewType As String = SelectSQL("SELECT rType FROM ConversionUnits WHERE rCode = " & SaveField(FTUnit.Text, 0))
        ' An unknown unit code (empty result), an unchanged type or a non-numeric type leaves the
        ' target list as it is.
        If NewType <> "" And mOdlType <> NewType Then
            If IsNumeric(NewType) = True Then
                ' Set around the refill so that selection events raised while filling do not
                ' recalculate against a half-loaded list.
                mNoChange = True
                NacteniJednotekConvert(FTUnit_Event, NewType)
                mNoChange = False
                mOdlType = NewType
            End If
        End If
    End Sub
    Public Sub mCalculation()
        Dim Quant As Double

        If IsNumeric(FTQuantity.Text) = True Then
            Quant = FTQuantity.Text
        Else
            Quant = 0
        End If

        ' A missing selection, or a quantity that is zero, negative or not numeric, shows the
        ' dotted placeholder instead of a result.
        If FTUnit.SelectedIndex > -1 And FTUnit_Event.SelectedIndex > -1 And Quant > 0 Then
            Dim FTUnitRate As Double = mCDbl(SelectSQL("SELECT rUnitRate FROM ConversionUnits WHERE rCode = " & SaveField(FTUnit.Text, 0)))
            Dim FTUnit_EventRate As Double = mCDbl(SelectSQL("SELECT rUnitRate FROM ConversionUnits WHERE rCode = " & SaveField(FTUnit_Event.Text, 0)))
            If FTUnitRate > 0 And FTUnit_EventRate > 0 Then
                ' Example: source rate 1, target rate 1000, quantity 500 gives 500 / (1000 / 1) =
                ' 0.5, rounded to two decimals.
                FTQuantity_Event.Text = Math.Round(Quant / (FTUnit_EventRate / FTUnitRate), 2)
            Else
                FTQuantity_Event.Text = "................."
            End If
        Else
            FTQuantity_Event.Text = "................."
        End If
    End Sub
    Private Sub FTQuantity_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        If mNoChange = False Then
            mCalculation()
        End If
    End Sub
    Private Sub FTUnit_Event_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTUnit_Event.SelectedValueChanged
        If mNoChange = False Then
            mCalculation()

            Dim TypeUnit As String
            TypeUnit = SelectSQL("SELECT rType FROM ConversionUnits WHERE rCode = " & SaveField(FTUnit_Event.Text, 0))

            ' Only types 0 and 1 update a saved default; any other type leaves both defaults
            ' unchanged.
            If TypeUnit = "0" Then
                ' objem
                App.DefaultCapacityUnit = FTUnit_Event.Text
            ElseIf TypeUnit = "1" Then
                ' váha
                App.DefaultWeightUnit = FTUnit_Event.Text
            End If
        End If
    End Sub

    Private Sub FTQuantity_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles FTQuantity.TextChanged
        If mNoChange = False Then
            ' Typing a quantity also re-checks the source unit type before recalculating.
            mChangeUnit()
            mCalculation()
        End If
    End Sub
End Class

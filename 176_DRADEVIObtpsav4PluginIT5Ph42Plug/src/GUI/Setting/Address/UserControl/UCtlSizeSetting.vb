' A user control for editing one length setting in millimetres, inch decimals or whole inches plus
' sixteenths, with the value passed in and out as a millimetre string. InitControl must run first:
' it sets the unit mode and the millimetre limits, derives the inch and fraction limits, sets up
' the numeric boxes, shows only the boxes for the mode and can append a range text. SetData loads
' a value with the change handlers detached, then re-attaches them. GetGUI, GetData and GetValue
' read the visible boxes back through the CentMicroMeter integer form. Value changes raise
' DataChanged.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting

    Public Event DataChanged(ByVal sender As Object)

    ''' <summary>
    ''' Chooses which numeric boxes are shown and which branch SetData, GetGUI, GetText and the
    ''' range text take; set only by InitControl.
    ''' </summary>
    Private myUnitType As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.UnitType
    ''' <summary>
    ''' Display name looked up from the resource key and used as the prefix of GetText.
    ''' </summary>
    Private myItemName As String
    ''' <summary>
    ''' Millimetre limits chosen in InitControl from the numeric type, unit mode and resource key;
    ''' all other limits are derived from these two.
    ''' </summary>
    Private myMaxMilli As Double
    Private myMinMilli As Double
    ''' <summary>
    ''' Inch limits rounded to three decimals by GetRangeForInch; also used by SetData to clamp
    ''' values in Inch mode.
    ''' </summary>
    Private myMaxInch As Double
    Private myMinInch As Double
    ''' <summary>
    ''' Fraction limits in the form FloatToFraction returns: a whole-inch part (Up) and a sixteenths
    ''' part (Down).
    ''' </summary>
    Private myMaxInchFractionUp As Integer
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer
    ''' <summary>
    ''' Unit text appended by GetText in fraction mode; it is the plain inch unit, while lblUnit
    ''' holds the fraction unit text.
    ''' </summary>
    Private myUnit As String

    Public Property UnitText() As String
        Get
            Return lblUnit.Text
        End Get
        Set(ByVal value As String)
            lblUnit.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Input that is not numeric, or that fails conversion, is loaded as 0. Handlers are detached
    ''' first so loading does not raise DataChanged, and re-attached at the end.
    ''' </summary>
    Public Sub SetData(ByVal strMilli As String)
        RemoveHandlerProcess()
        Dim intMicroMeter As Integer
        If IsNumeric(strMilli) Then
            If Not CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeter) Then
                intMicroMeter = 0
            End If
        Else
            intMicroMeter = 0
        End If
        Select Case myUnitType
            Case UnitType.Metric
                CFormUtility.ToMilliMeter(intMicroMeter, numMetric)
            ' Only Inch mode clamps here. For example, a value of 0 lies below any positive
            ' minimum and is raised to it. The limits are re-derived from the rounded inch limits
            ' so the value fits numInch's range.
            Case UnitType.Inch
                Dim intLimitMaxTmp As Integer
                CCalc.InchToCentMicroMeter(myMaxInch, intLimitMaxTmp, False)
                Dim intLimitMinTmp As Integer
                CCalc.InchToCentMicroMeter(myMinInch, intLimitMinTmp, False)
                If intMicroMeter < intLimitMinTmp Then
                    intMicroMeter = intLimitMinTmp
                ElseIf intMicroMeter > intLimitMaxTmp Then
                    intMicroMeter = intLimitMaxTmp
                End If
                CFormUtility.ToInch(intMicroMeter, numInch)
            Case UnitType.InchFraction
                CFormUtility.ToInchFraction(intMicroMeter, numInchFractionUp, numInchFractionDown)
        End Select
        AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' Reads only the box or boxes of the current mode. Fraction mode also passes the fraction and
    ''' millimetre limits to FromInchFraction. If the mode matches no case, the integer stays 0
    ''' before conversion.
    ''' </summary>
    Public Function GetGUI() As Double
        Dim intGingiCentMicroMeter As Integer

        Dim dblMilli As Double = 0
        Select Case myUnitType
            Case UnitType.Metric
                intGingiCentMicroMeter = CFormUtility.FromMilliMeter(numMetric)
            Case UnitType.Inch
                intGingiCentMicroMeter = CFormUtility.FromInch(numInch)
            Case UnitType.InchFraction
                intGingiCentMicroMeter = CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, myMaxMilli, myMinMilli)
        End Select
        CCalc.CentMicroMeterToMilliMeter(intGingiCentMicroMeter, dblMilli)
        Return dblMilli
    End Function

    ''' <summary>
    ''' Returns the same millimetre text as GetValue, through a ByRef argument.
    ''' </summary>
    Public Sub GetData(ByRef strMilli As String)
        strMilli = GetGUI().ToString()
    End Sub

    ''' <summary>
    ''' Returns its argument unchanged; GetValue routes its result through it.
    ''' </summary>
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function

    Public Function GetValue() As String
        Return CreateValueList(GetGUI().ToString())
    End Function

    ''' <summary>
    ''' Builds "name:value unit" from the box text. In fraction mode, zero sixteenths shows the
    ''' whole part with the inch unit only. A zero whole part shows the sixteenths with both unit
    ''' texts. Otherwise both parts are separated by a space, e.g. 1 and 8 give "name:1 8" followed
    ''' by both units. Any other mode gives "".
    ''' </summary>
    Public Function GetText() As String
        Dim Inchstr As String
        Select Case myUnitType
            Case UnitType.Metric
                Inchstr = myItemName & ":" & numMetric.ValueText & lblUnit.Text
            Case UnitType.Inch
                Inchstr = myItemName & ":" & numInch.ValueText & lblUnit.Text
            Case UnitType.InchFraction
                If numInchFractionDown.Value = 0 Then
                    Inchstr = myItemName & ":" & numInchFractionUp.ValueText & myUnit
                ElseIf numInchFractionUp.Value = 0 Then
                    Inchstr = myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                Else
                    Inchstr = myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                End If
            Case Else
                Inchstr = ""
        End Select
        Return Inchstr
    End Function

    ''' <summary>
    ''' Must be called before SetData or GetGUI, because it sets the mode and every limit.
    ''' strAreaText is extended only when it is not Nothing. Limits left unset by the branches below
    ''' keep their earlier values.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, ByVal strResource As String, ByVal enmUnitType As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.UnitType, ByRef strAreaText As String, ByVal enmNumericType As DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common.CEnumDefine.NumericType, Optional ByVal IsA4Device As Boolean = False)
        Dim intLimitMax As Integer
        Dim intLimitMin As Integer
        myUnitType = enmUnitType
        Select Case enmNumericType
            ' For paper sizes, fraction mode has a 50.8 mm minimum. Other modes get 30 mm only for
            ' the two feed-dimension keys. The maximum depends on the key and on IsA4Device, e.g.
            ' X is 215.9 mm on an A4 device and 297.0 mm otherwise.
            Case NumericType.PaperSize
                Select Case enmUnitType
                    Case UnitType.InchFraction
                        myMinMilli = 50.8
                    Case Else
                        Select Case strResource
                            Case "PaperFeedDimensionX", "PaperFeedDimensionY"
                                myMinMilli = 30.0
                        End Select
                End Select
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        If IsA4Device Then
                            myMaxMilli = 215.9
                        Else
                            myMaxMilli = 297.0
                        End If
                    Case "PaperFeedDimensionY"
                        If IsA4Device Then
                            myMaxMilli = 355.6
                        Else
                            myMaxMilli = 432.0
                        End If
                End Select
            Case NumericType.Metric
                Select Case enmUnitType
                    Case UnitType.Metric
                        myMaxMilli = 50.0
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMaxMilli = 50.8
                        myMinMilli = 0.025
                    Case UnitType.InchFraction
                        myMaxMilli = 50.8
                        myMinMilli = 1.587
                End Select
            ' Page sizes share a 30 mm maximum in all modes; only the minimum depends on the mode.
            Case NumericType.PageSize
                myMaxMilli = 30.0
                Select Case enmUnitType
                    Case UnitType.Metric
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMinMilli = 0.025
                    Case UnitType.InchFraction
                        myMinMilli = 1.587
                End Select
            Case NumericType.Millimeter
                Select Case enmUnitType
                    Case UnitType.Metric
                        myMaxMilli = 50.0
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMaxMilli = 49.9872
                        myMinMilli = 0.025
                    Case UnitType.InchFraction
                        myMaxMilli = 49.9872
                        myMinMilli = 1.587
                End Select
        End Select

        ' Limits go to the integer form first, so the inch and fraction ranges are derived from
        ' the same converted numbers.
        CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intLimitMax)
        CCalc.MilliMeterToCentMicroMeter(myMinMilli, intLimitMin)
        GetRangeForInch(intLimitMax, intLimitMin, myMaxInch, myMinInch)
        GetRangeForInchFraction(intLimitMax, intLimitMin, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)

        ' Metric entry uses one decimal in 0.1 steps.
        With numMetric
            .Maximum = CDec(myMaxMilli)
            .Minimum = CDec(myMinMilli)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 1
            .Increment = CDec(0.1)
        End With
        ' Inch entry shows four decimals in 0.0001 steps, but its limits carry only three
        ' decimals.
        With numInch
            .Maximum = CDec(myMaxInch)
            .Minimum = CDec(myMinInch)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = CDec(0.0001)
        End With
        With numInchFractionUp
            .Maximum = CDec(myMaxInchFractionUp)
            .Minimum = CDec(myMinInchFractionUp)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = CDec(1)
        End With
        ' The sixteenths box runs from 0 to 15 and sits 4 pixels right of the whole-inch box. Its
        ' own limits do not follow the derived fraction limits.
        With numInchFractionDown
            .Maximum = 15
            .Minimum = 0
            .Top = numInchFractionUp.Top
            .Left = numInchFractionUp.Left + numInchFractionUp.Width() + 4
            .DecimalPlaces = 0
        End With
        myItemName = CResource.GetResource(strResource, "", "")

        Select Case myUnitType
            Case UnitType.Metric
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                myUnit = lblUnit.Text

                numMetric.Visible = True
                numInch.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            Case UnitType.Inch
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                myUnit = lblUnit.Text

                numInch.Visible = True
                numMetric.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            ' The label shows the fraction unit text, while myUnit keeps the inch unit text for
            ' GetText.
            Case UnitType.InchFraction
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")

                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False

        End Select

        If strAreaText IsNot Nothing Then
            Dim ValueAreaStr As String = CResource.GetResource("Useful_ValueArea", "", "")
            Select Case myUnitType
                Case UnitType.Metric
                    strAreaText &= " " & String.Format(ValueAreaStr, CStr(myMinMilli), CStr(myMaxMilli))
                Case UnitType.Inch
                    strAreaText &= " " & String.Format(ValueAreaStr, CStr(myMinInch), CStr(myMaxInch))
                ' Zero parts are omitted from the range text. For example, 2 whole inches and 0
                ' sixteenths give "2 ", and 0 whole inches and 1 sixteenth give "1/16".
                Case UnitType.InchFraction
                    Dim strMinValue As String = ""
                    If myMinInchFractionUp <> 0 Then
                        strMinValue = CStr(myMinInchFractionUp) & " "
                    End If
                    If myMinInchFractionDown <> 0 Then
                        strMinValue &= CStr(myMinInchFractionDown) & "/16"
                    End If

                    Dim strMaxValue As String = ""
                    If myMaxInchFractionUp <> 0 Then
                        strMaxValue = CStr(myMaxInchFractionUp) & " "
                    End If
                    If myMaxInchFractionDown <> 0 Then
                        strMaxValue &= CStr(myMaxInchFractionDown) & "/16"
                    End If
                    strAreaText &= " " & String.Format(ValueAreaStr, strMinValue, strMaxValue)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts both integer limits to inches. The maximum is truncated to three decimals, e.g.
    ''' 1.9685 becomes 1.968, so it never exceeds the millimetre limit.
    ''' </summary>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
        Dim dblInchMax As Double
        Dim dblInchMin As Double
        Dim intDefinedDigit As Double = CDbl(10 ^ 3)
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblInchMax)
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblInchMin)
        dblMaxInch = CDec(Fix(dblInchMax * intDefinedDigit) / intDefinedDigit)
        ' The test compares Fix of the minimum with the minimum, so only a whole-inch minimum is
        ' kept as is. Any other minimum becomes Fix(min*1000+1)/1000, e.g. 0.0394 gives
        ' Fix(40.4)/1000 = 0.040.
        If Fix(dblInchMin * intDefinedDigit / intDefinedDigit) = dblInchMin Then
            dblMinInch = CDec(dblInchMin)
        Else
            dblMinInch = CDec(Fix(dblInchMin * intDefinedDigit + 1) / intDefinedDigit)
        End If
    End Sub

    ''' <summary>
    ''' Splits both limits into whole inches and sixteenths using denominator 16. The results feed
    ''' the whole-inch box limits, FromInchFraction and the range text.
    ''' </summary>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)
        Dim dblValueMax As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblValueMax)
        Dim dblValueMin As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblValueMin)
        CCalc.FloatToFraction(dblValueMax, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        CCalc.FloatToFraction(dblValueMin, 16, intMinInchFractionUp, intMinInchFractionDown)
    End Sub

#Region "utility"

    ''' <summary>
    ''' Key-up and value-change events both end in DataChanged, so the parent learns of each edit.
    ''' </summary>
    Private Sub numInch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ChangedInchValue()
    End Sub

    Private Sub numInchFraction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ChangedMetricValue()
    End Sub

    Private Sub numInch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedInchValue()
    End Sub

    Private Sub numInchFraction_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedMetricValue()
    End Sub

    Private Sub ChangedInchValue()
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub ChangedFractionInchValue()
        RaiseEvent DataChanged(Me)
    End Sub

    Private Sub ChangedMetricValue()
        RaiseEvent DataChanged(Me)
    End Sub

    ''' <summary>
    ''' Each RemoveHandler drops one subscription, so SetData must pair it with AddHandlerProcess.
    ''' Calling AddHandlerProcess alone would subscribe twice and raise DataChanged twice per
    ''' change.
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

    ''' <summary>
    ''' Both fraction boxes share one handler, so a change in either part raises DataChanged once.
    ''' </summary>
    Private Sub AddHandlerProcess()
        AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

#End Region

End Class
End Namespace

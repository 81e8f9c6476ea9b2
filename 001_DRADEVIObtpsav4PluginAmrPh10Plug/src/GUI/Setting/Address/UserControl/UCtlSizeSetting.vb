' A reusable size-entry control that stores every value in millimetres but lets the user edit it
' as metric, decimal inch or whole-plus-sixteenths inch, with one visible editor set per unit
' type. InitControl must run first: it fixes the unit type, picks millimetre bounds from the
' numeric type and resource key, and derives the inch and fraction bounds from them. SetData and
' GetGUI both convert through the integer unit used by CCalc's CentMicroMeter routines, so values
' round-trip through the same representation. User edits surface as the DataChanged event, which
' is muted while SetData writes values.
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.AmrPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting
    ''' <summary>
    ''' Raised with this control as sender whenever any editor's value or key-up changes, but not
    ''' while SetData is filling the editors.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object)

    ''' <summary>
    ''' Chosen once in InitControl; every later read, write and text method branches on it.
    ''' </summary>
    Dim myUnitType As UnitType
    Dim myItemName As String
    ''' <summary>
    ''' Millimetre bounds picked in InitControl; every inch and fraction bound is derived from them,
    ''' and GetGUI passes them on for the fraction conversion.
    ''' </summary>
    Dim myMaxMilli As Double
    Dim myMinMilli As Double
    ''' <summary>
    ''' Decimal-inch bounds derived from the millimetre bounds by GetRangeForInch; SetData uses them
    ''' to clamp inch values.
    ''' </summary>
    Dim myMaxInch As Double
    Dim myMinInch As Double
    ''' <summary>
    ''' Whole-inch part (Up) and sixteenths part (Down) of the bounds, produced by
    ''' GetRangeForInchFraction with a denominator of 16.
    ''' </summary>
    Dim myMaxInchFractionUp As Integer
    Dim myMaxInchFractionDown As Integer
    Dim myMinInchFractionUp As Integer
    Dim myMinInchFractionDown As Integer
    ''' <summary>
    ''' Suffix appended by GetText in fraction mode. In that mode it is the plain inch label, while
    ''' lblUnit shows the fraction label.
    ''' </summary>
    Dim myUnit As String

    ''' <summary>
    ''' Reads or writes the label directly. It does not update myUnit, so fraction-mode text from
    ''' GetText keeps the suffix set by InitControl.
    ''' </summary>
    Public Property UnitText() As String
        Get
            Return Me.lblUnit.Text
        End Get
        Set(ByVal value As String)
            Me.lblUnit.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Loads a millimetre string into whichever editor matches myUnitType, so InitControl must have
    ''' run first.
    ''' </summary>
    Public Sub SetData(ByVal strMilli As String)
        Dim intMicroMeter As Integer

        ' Handlers are detached so that writing the editors below does not raise DataChanged as if
        ' the user had edited them.
        RemoveHandlerProcess()

        ' Non-numeric text, or a value the conversion rejects, is loaded as 0 rather than raising
        ' an error.
        If IsNumeric(strMilli) Then
            If Not CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeter) Then
                intMicroMeter = 0
            End If
        Else
            intMicroMeter = 0
        End If

        Select Case Me.myUnitType
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                CFormUtility.ToMilliMeter(intMicroMeter, Me.numMetric)
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                Dim intMaxCentMicroMeter As Integer
                Dim intMinCentMicroMeter As Integer

                ' Only the inch branch clamps here. The limits are the decimal-inch bounds
                ' converted back to integer units, so a stored value outside them is pulled onto
                ' the nearest bound before display.
                CCalc.InchToCentMicroMeter(Me.myMaxInch, intMaxCentMicroMeter, False)
                CCalc.InchToCentMicroMeter(Me.myMinInch, intMinCentMicroMeter, False)

                If intMicroMeter < intMinCentMicroMeter Then
                    intMicroMeter = intMinCentMicroMeter
                ElseIf intMicroMeter > intMaxCentMicroMeter Then
                    intMicroMeter = intMaxCentMicroMeter
                End If

                CFormUtility.ToInch(intMicroMeter, Me.numInch)
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                CFormUtility.ToInchFraction(intMicroMeter, Me.numInchFractionUp, Me.numInchFractionDown)
        End Select
        ' This is the only place the ValueChanged handlers get attached, so DataChanged fires for
        ' user edits only after the first SetData. Detaching first keeps repeated calls from
        ' stacking duplicate subscriptions.
        AddHandlerProcess()
    End Sub
    ''' <summary>
    ''' Reads the visible editor(s) into integer units, then converts to millimetres. If myUnitType
    ''' matches none of the three cases, the result is 0.
    ''' </summary>
    Public Function GetGUI() As Double
        Dim dblValue As Double = 0
        Dim intHundredMicroMeter As Integer

        Select Case Me.myUnitType
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                intHundredMicroMeter = CFormUtility.FromMilliMeter(Me.numMetric)
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                intHundredMicroMeter = CFormUtility.FromInch(Me.numInch)
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                ' The fraction conversion gets both the fraction bounds and the millimetre bounds,
                ' because the pair of editors alone cannot express every limit.
                intHundredMicroMeter = CFormUtility.FromInchFraction(Me.numInchFractionUp, Me.numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, Me.myMaxMilli, Me.myMinMilli)
        End Select
        CCalc.CentMicroMeterToMilliMeter(intHundredMicroMeter, dblValue)

        Return dblValue
    End Function
    ''' <summary>
    ''' Same value as GetGUI, returned through the ByRef string in its default Double text form.
    ''' </summary>
    Public Sub GetData(ByRef strMilli As String)
        strMilli = GetGUI().ToString()
    End Sub

    ''' <summary>
    ''' Returns its argument unchanged; GetValue routes GetGUI's text through it.
    ''' </summary>
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function
    Public Function GetValue() As String
        Return Me.CreateValueList(Me.GetGUI().ToString())
    End Function
    ''' <summary>
    ''' Builds a summary of the form "name:value unit" from the current editor text, or "" for an
    ''' unrecognised unit type.
    ''' </summary>
    Public Function GetText() As String
        Select Case Me.myUnitType
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                Return Me.myItemName & ":" & Me.numMetric.ValueText & Me.lblUnit.Text
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                Return Me.myItemName & ":" & Me.numInch.ValueText & Me.lblUnit.Text
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                ' With whole part 2 and sixteenths 0 the text is "name:2" plus myUnit. With whole
                ' part 0 and sixteenths 5 it is "name:5" plus the label and myUnit. With 1 and 5
                ' it is "name:1 5" plus the label and myUnit.
                If Me.numInchFractionDown.Value = 0 Then
                    Return Me.myItemName & ":" & Me.numInchFractionUp.ValueText & Me.myUnit
                ElseIf Me.numInchFractionUp.Value = 0 Then
                    Return Me.myItemName & ":" & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit
                Else
                    Return Me.myItemName & ":" & Me.numInchFractionUp.ValueText & " " & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit
                End If
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Sets the unit type and bounds, configures all four editors, shows only the editors for the
    ''' chosen unit, and, when strAreaText is not Nothing, appends a formatted min–max range to it.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal strResource As String, ByVal enmUnitType As UnitType, ByRef strAreaText As String, ByVal enmNumericType As NumericType)
        Dim intMaxCentMicroMeter As Integer
        Dim intMinCentMicroMeter As Integer
        Me.myUnitType = enmUnitType

        ' Bounds depend on the numeric type and, for PaperFeed, on the resource key. Combinations
        ' not listed leave myMaxMilli and myMinMilli at their previous values (0 on a fresh
        ' instance).
        Select Case enmNumericType
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.NumericType.PaperFeed
                Select Case enmUnitType
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                        Me.myMinMilli = 50.8
                    Case Else
                        ' Only these two keys set a non-fraction PaperFeed minimum. Any other key
                        ' keeps the old minimum, and the next Select behaves the same way for the
                        ' maximum.
                        Select Case strResource
                            Case "PaperFeedDimensionX"
                                Me.myMinMilli = 30
                            Case "PaperFeedDimensionY"
                                Me.myMinMilli = 30
                        End Select
                End Select
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        Me.myMaxMilli = 297
                    Case "PaperFeedDimensionY"
                        Me.myMaxMilli = 432
                End Select
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.NumericType.ImageFile
                Select Case enmUnitType
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                        Me.myMaxMilli = 50
                        Me.myMinMilli = 0.1
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                        Me.myMaxMilli = 50.8
                        Me.myMinMilli = 0.025
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                        Me.myMaxMilli = 50.8
                        Me.myMinMilli = 1.587
                End Select
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.NumericType.Width
                ' The Width maximum is the same 30 mm for all unit types; only the minimum varies.
                Me.myMaxMilli = 30
                Select Case enmUnitType
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                        Me.myMinMilli = 0.1
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                        Me.myMinMilli = 0.025
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                        Me.myMinMilli = 1.587
                End Select
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.NumericType.Mask
                Select Case enmUnitType
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                        Me.myMaxMilli = 50
                        Me.myMinMilli = 0.1
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                        Me.myMaxMilli = 49.9872
                        Me.myMinMilli = 0.025
                    Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                        Me.myMaxMilli = 49.9872
                        Me.myMinMilli = 1.587
                End Select
        End Select

        ' Bounds go through the same integer unit as SetData and GetGUI, so the derived inch
        ' bounds match what the editors later convert.
        CCalc.MilliMeterToCentMicroMeter(Me.myMaxMilli, intMaxCentMicroMeter)
        CCalc.MilliMeterToCentMicroMeter(Me.myMinMilli, intMinCentMicroMeter)

        ' Both derived ranges must be computed before the With blocks below, which copy them into
        ' the editors.
        Me.GetRangeForInch(intMaxCentMicroMeter, intMinCentMicroMeter, Me.myMaxInch, Me.myMinInch)
        Me.GetRangeForInchFraction(intMaxCentMicroMeter, intMinCentMicroMeter, Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, Me.myMinInchFractionUp, Me.myMinInchFractionDown)

        With Me.numMetric
            .Maximum = CDec(Me.myMaxMilli)
            .Minimum = CDec(Me.myMinMilli)
            .Top = 0
            .Left = 0
            ' One decimal at 0.1 steps for millimetres and four decimals at 0.0001 steps for
            ' inches set the smallest value a user can enter in each mode.
            .DecimalPlaces = 1
            .Increment = 0.1D
        End With
        With Me.numInch
            .Maximum = CDec(Me.myMaxInch)
            .Minimum = CDec(Me.myMinInch)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = 0.0001D
        End With
        With Me.numInchFractionUp
            .Maximum = Me.myMaxInchFractionUp
            .Minimum = Me.myMinInchFractionUp
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With
        ' The sixteenths editor runs 0 to 15, so 16/16 is entered as the next whole inch. It sits
        ' 4 pixels to the right of the whole-part editor.
        With Me.numInchFractionDown
            .Maximum = 15
            .Minimum = 0
            .Top = Me.numInchFractionUp.Top
            .Left = Me.numInchFractionUp.Left + Me.numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        ' The item name comes from the resource key and prefixes every GetText result.
        Me.myItemName = CResource.GetResource(strResource, "", "")
        Select Case Me.myUnitType
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                Me.myUnit = Me.lblUnit.Text
                Me.numMetric.Visible = True
                Me.numInch.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.myUnit = Me.lblUnit.Text
                Me.numInch.Visible = True
                Me.numMetric.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                ' In fraction mode the label shows the fraction resource, while myUnit holds the
                ' inch resource that GetText appends after it.
                Me.myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.numInchFractionUp.Visible = True
                Me.numInchFractionDown.Visible = True
                Me.numInch.Visible = False
                Me.numMetric.Visible = False
        End Select
        ' Passing Nothing for strAreaText skips the range text entirely. Otherwise " " plus the
        ' "Useful_ValueArea" format, filled with min then max, is appended in the current unit.
        If Not strAreaText Is Nothing Then
            Dim strTemp As String = CResource.GetResource("Useful_ValueArea", "", "")
            Select Case Me.myUnitType
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Metric
                    strAreaText = strAreaText + " " + System.String.Format(strTemp, CStr(Me.myMinMilli), CStr(Me.myMaxMilli))
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.Inch
                    strAreaText = strAreaText + " " + System.String.Format(strTemp, CStr(Me.myMinInch), CStr(Me.myMaxInch))
                Case DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.UnitType.InchFraction
                    ' Zero parts are omitted. A bound with whole part 2 and sixteenths 0 becomes
                    ' "2 " with a trailing space, one with 0 and 1 becomes "1/16", and one with
                    ' both zero becomes empty.
                    Dim strValue1 As String = ""
                    If Me.myMinInchFractionUp <> 0 Then
                        strValue1 = CStr(Me.myMinInchFractionUp) + " "
                    End If
                    If Me.myMinInchFractionDown <> 0 Then
                        strValue1 = strValue1 + CStr(Me.myMinInchFractionDown) + "/16"
                    End If
                    Dim strValue2 As String = ""
                    If Me.myMaxInchFractionUp <> 0 Then
                        strValue2 = CStr(Me.myMaxInchFractionUp) + " "
                    End If
                    If Me.myMaxInchFractionDown <> 0 Then
                        strValue2 = strValue2 + CStr(Me.myMaxInchFractionDown) + "/16"
                    End If
                    strAreaText = strAreaText + " " + System.String.Format(strTemp, strValue1, strValue2)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Turns the integer-unit bounds into decimal-inch bounds at three decimals. The maximum is
    ''' rounded down and the minimum up, so the inch range stays inside the metric range.
    ''' </summary>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
        Dim DIGITS As Double = 10 ^ 3
        Const STEP_VALUE As Double = 1D

        Dim dblMax As Double
        Dim dblMin As Double

        Call CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMax)
        Call CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMin)

        ' The maximum is truncated to thousandths; for example, about 1.9685 in (50 mm) becomes
        ' 1.968.
        dblMaxInch = CDec(Fix(dblMax * DIGITS) / DIGITS)
        ' The minimum is kept as is when it is a whole number. Otherwise it becomes the truncated
        ' thousandths plus one; for example, about 0.003937 in gives Fix(3.937 + 1) / 1000 =
        ' 0.004.
        If Fix(dblMin * DIGITS / DIGITS) = dblMin Then
            dblMinInch = CDec(dblMin)
        Else
            dblMinInch = CDec((Fix(dblMin * DIGITS + STEP_VALUE)) / DIGITS)
        End If
    End Sub

    ''' <summary>
    ''' Converts both bounds to inches and splits each into a whole part and sixteenths with
    ''' CCalc.FloatToFraction at denominator 16.
    ''' </summary>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)
        Dim dblMax As Double
        Dim dblMin As Double

        Call CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMax)
        Call CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMin)

        Call CCalc.FloatToFraction(dblMax, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        Call CCalc.FloatToFraction(dblMin, 16, intMinInchFractionUp, intMinInchFractionDown)
    End Sub

    ''' <summary>
    ''' The KeyUp and ValueChanged handlers all end in DataChanged. The two fraction editors share
    ''' one handler, so a change in either part raises the same event.
    ''' </summary>
    Private Sub numInch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedInchValue()
    End Sub
    Private Sub numInchFraction_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedMetricValue()
    End Sub
    Private Sub numInch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ChangedInchValue()
    End Sub
    Private Sub numInchFraction_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ChangedMetricValue()
    End Sub
    ''' <summary>
    ''' The three Changed methods are identical today, giving one place per unit type to react
    ''' before the event is raised.
    ''' </summary>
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
    ''' Must detach exactly the delegates AddHandlerProcess attaches, so that SetData's detach and
    ''' re-attach stay balanced.
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        RemoveHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        RemoveHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        RemoveHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        RemoveHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
    End Sub
    Private Sub AddHandlerProcess()
        AddHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        AddHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        AddHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        AddHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
    End Sub
End Class
End Namespace

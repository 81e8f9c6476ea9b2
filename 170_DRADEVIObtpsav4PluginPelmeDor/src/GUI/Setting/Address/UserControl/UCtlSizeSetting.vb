' Edits one length value in a user control that shows it as millimetres, decimal inches, or whole
' inches plus sixteenths, with only the editor for the chosen unit visible. InitControl must run
' first. It stores the unit mode and picks millimetre bounds from the numeric type and resource
' name. It then derives the inch and fraction bounds from those through CCalc's integer unit, and
' sets up the four numeric editors and the labels. SetData loads a millimetre string into the
' active editor with its change handlers detached, while GetGUI, GetData and GetValue read the
' active editor back through the same integer unit into millimetres. Any edit that reaches a
' change handler raises DataChanged so the host can react.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Library
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.Define.Objects.Defines
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common

Namespace GUI.Setting.Address.UserControl
Partial Public Class UCtlSizeSetting

#Region "field"
    ''' <summary>
    ''' Set only by InitControl. SetData, GetGUI and GetText all branch on it, so calling them
    ''' before InitControl uses whatever this field holds by default.
    ''' </summary>
    Private myUnitType As CEnumDefine.UnitType

    Private myItemName As String

    ''' <summary>
    ''' Bounds in millimetres, chosen in InitControl. A branch there that matches no case leaves the
    ''' previous value, which is zero on a fresh control.
    ''' </summary>
    Private myMaxMilli As Double
    Private myMinMilli As Double

    ''' <summary>
    ''' Decimal-inch bounds derived from the millimetre bounds by GetRangeForInch, cut to
    ''' thousandths.
    ''' </summary>
    Private myMaxInch As Double
    Private myMinInch As Double

    ''' <summary>
    ''' Fraction bounds split into a whole-inch part (Up) and a sixteenths part (Down), as returned
    ''' by CCalc.FloatToFraction with denominator 16.
    ''' </summary>
    Private myMaxInchFractionUp As Integer
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer

    ''' <summary>
    ''' Inch unit text appended by GetText. It equals the label text except in fraction mode, where
    ''' the label holds the fraction unit instead.
    ''' </summary>
    Private myUnit As String
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "property"
    ''' <summary>
    ''' Raised with this control as sender by each Changed...Value helper. Shadows hides any
    ''' same-named member of the base control.
    ''' </summary>
    Public Shadows Event DataChanged(ByVal sender As Object)
    Public Property UnitText() As String
        Get
            Return Me.lblUnit.Text
        End Get
        Set(ByVal value As String)
            Me.lblUnit.Text = value
        End Set
    End Property
#End Region

#Region "public function"
    ''' <summary>
    ''' Triggered by showing form
    ''' </summary>
    ''' <param name="strMilli">input (string)</param>
    Public Sub SetData(ByVal strMilli As String)
        ' Holds the incoming value in CCalc's integer unit, the common form that every editor
        ' conversion below accepts.
        Dim intPara As Integer

        ' Detaching first keeps the programmatic editor updates below from raising DataChanged,
        ' and AddHandlerProcess at the end reattaches. Because RemoveHandler ignores a delegate
        ' that is not attached, repeated SetData calls leave one subscription per editor.
        Call RemoveHandlerProcess()

        ' Non-numeric text and a failed conversion both fall back to 0 instead of throwing.
        If (IsNumeric(strMilli) = True) Then
            If Not (CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intPara)) Then
                intPara = 0
            End If
        Else
            intPara = 0
        End If

        Dim intMaxForInch, intMinForInch As Integer
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                CFormUtility.ToMilliMeter(intPara, Me.numMetric)
            Case CEnumDefine.UnitType.Inch
                ' Inch mode clamps to the decimal-inch bounds converted back into the integer
                ' unit. A stored value below intMinForInch is raised to intMinForInch before it
                ' reaches numInch, and one above intMaxForInch is lowered to it.
                CCalc.InchToCentMicroMeter(myMaxInch, intMaxForInch, False)
                CCalc.InchToCentMicroMeter(myMinInch, intMinForInch, False)

                If (intPara < intMinForInch) Then
                    intPara = intMinForInch
                ElseIf (intPara > intMaxForInch) Then
                    intPara = intMaxForInch
                End If

                CFormUtility.ToInch(intPara, Me.numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' Fraction mode passes the raw value to CFormUtility.ToInchFraction, which spreads
                ' it across the whole-inch and sixteenths editors.
                CFormUtility.ToInchFraction(intPara, Me.numInchFractionUp, Me.numInchFractionDown)
        End Select

        Call AddHandlerProcess()
    End Sub

    ''' <summary>
    ''' Get data from form
    ''' </summary>
    ''' <returns>Milimet (double)</returns>
    Public Function GetGUI() As Double
        ' Stays 0 when myUnitType matches none of the cases, because intPara is then never
        ' assigned.
        Dim dblMilli As Double = 0
        Dim intPara As Integer

        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                intPara = CFormUtility.FromMilliMeter(Me.numMetric)
            Case CEnumDefine.UnitType.Inch
                intPara = CFormUtility.FromInch(Me.numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' Fraction mode passes both the fraction bounds and the millimetre bounds, so the
                ' helper can combine the two editors into one integer within range.
                intPara = CFormUtility.FromInchFraction(Me.numInchFractionUp, Me.numInchFractionDown, _
                                                        Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, _
                                                        Me.myMinInchFractionUp, Me.myMinInchFractionDown, _
                                                        Me.myMaxMilli, Me.myMinMilli)
        End Select

        ' Converts back from the same integer unit SetData used, so a value round-trips at the
        ' precision of the active editor.
        CCalc.CentMicroMeterToMilliMeter(intPara, dblMilli)

        Return dblMilli
    End Function

    ''' <param name="strMilli">output ref (string)</param>
    Public Sub GetData(ByRef strMilli As String)
        ' Double.ToString uses the current culture's number format, so the decimal separator
        ' follows the machine settings.
        strMilli = Me.GetGUI.ToString
    End Sub

    ''' <summary>
    ''' Returns its argument unchanged. GetValue routes the millimetre text through it.
    ''' </summary>
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function

#End Region

#Region "private function"
    Public Function GetValue() As String
        Return Me.CreateValueList(Me.GetGUI.ToString)
    End Function
    ''' <summary>
    ''' Builds "name:value" display text from the active editor's ValueText, followed by the unit
    ''' text.
    ''' </summary>
    Public Function GetText() As String
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                Return myItemName & ":" & Me.numMetric.ValueText & Me.lblUnit.Text
            Case CEnumDefine.UnitType.Inch
                Return myItemName & ":" & Me.numInch.ValueText & Me.lblUnit.Text
            Case CEnumDefine.UnitType.InchFraction
                ' When the sixteenths are 0, only the whole part and the inch unit are shown. When
                ' the whole part is 0, the sixteenths, the fraction label and the inch unit are
                ' shown. Otherwise both parts appear: Up 1 and Down 3 give "name:1 3" plus label
                ' plus inch unit.
                If Me.numInchFractionDown.Value = 0 Then
                    Return myItemName & ":" & Me.numInchFractionUp.ValueText & myUnit
                ElseIf (Me.numInchFractionUp.Value = 0) Then
                    Return myItemName & ":" & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & myUnit
                Else
                    Return myItemName & ":" & Me.numInchFractionUp.ValueText & " " & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & myUnit
                End If
        End Select
        ' Reached only when myUnitType matches no case.
        Return ""
    End Function

#Region "inner process"
    Private Sub RemoveHandlerProcess()
        'Call removehandler for numeric by calling this subroutine
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        ' Both fraction editors share one handler, so either one changing raises the same event.
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

    Private Sub AddHandlerProcess()
        'Call addhandler by calling this subroutine
        AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub
#End Region

#Region "init component"
    ''' <summary>
    ''' strAreaText is ByRef and, when not Nothing, gets the valid-range text appended.
    ''' enmNumericType, enmUnitType and, for FeedSize, strResource choose the millimetre bounds
    ''' before any editor is set up.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, _
                           ByVal strResource As String, _
                           ByVal enmUnitType As CEnumDefine.UnitType, _
                           ByRef strAreaText As String, _
                           ByVal enmNumericType As CEnumDefine.NumericType)

        Dim intMaxAsCentMicroMeter, intMinAsCentMicroMeter As Integer
        Dim strRes, strMin, strMax As String
        ' Stored first because every later step here, and later SetData, GetGUI and GetText calls,
        ' branch on it.
        myUnitType = enmUnitType

        Select Case enmNumericType
            Case CEnumDefine.NumericType.FeedSize
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.InchFraction
                        ' FeedSize fraction mode gets a fixed minimum of 50.8 for any resource.
                        ' Other modes set a minimum of 30 only for the two paper-feed names, and
                        ' the maximum comes from the resource name alone.
                        myMinMilli = 50.8
                    Case Else
                        Select Case strResource
                            Case "PaperFeedDimensionX"
                                myMinMilli = 30
                            Case "PaperFeedDimensionY"
                                myMinMilli = 30
                        End Select
                End Select
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        myMaxMilli = 297
                    Case "PaperFeedDimensionY"
                        myMaxMilli = 432
                End Select
            Case CEnumDefine.NumericType.Setting
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMaxMilli = 50.8
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMaxMilli = 50.8
                        myMinMilli = 1.587
                End Select
            Case CEnumDefine.NumericType.Read
                ' Read type uses a maximum of 30 in every mode, and only the minimum depends on
                ' the unit.
                myMaxMilli = 30
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMinMilli = 1.587
                End Select
            Case CEnumDefine.NumericType.SettingLimited
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMaxMilli = 49.9872
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMaxMilli = 49.9872
                        myMinMilli = 1.587
                End Select
        End Select

        ' Both bounds pass through the integer unit so the inch and fraction ranges come from the
        ' same quantised values that SetData and GetGUI use. The Boolean results are not checked
        ' here.
        Call CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMaxAsCentMicroMeter)
        Call CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMinAsCentMicroMeter)

        Call GetRangeForInch(intMaxAsCentMicroMeter, intMinAsCentMicroMeter, myMaxInch, myMinInch)
        Call GetRangeForInchFraction(intMaxAsCentMicroMeter, intMinAsCentMicroMeter, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)

        'Init default value
        With Me.numMetric
            ' The metric editor steps by 0.1 with one decimal place, matching the 0.1 metric
            ' minimums chosen above.
            .Maximum = myMaxMilli
            .Minimum = myMinMilli
            .Top = 0
            .Left = 0
            .DecimalPlaces = 1
            .Increment = 0.1D
        End With

        With Me.numInch
            ' numInch shows four decimals, although its bounds were cut to thousandths.
            .Maximum = myMaxInch
            .Minimum = myMinInch
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = 0.0001D
        End With

        With Me.numInchFractionUp
            ' Up holds whole inches only, bounded by the whole-inch parts of the range. Sixteenths
            ' are bounded separately below.
            .Maximum = myMaxInchFractionUp
            .Minimum = myMinInchFractionUp
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With

        With Me.numInchFractionDown
            ' Sixteenths run from 0 to 15 and sit to the right of the whole-inch editor with a
            ' 4-pixel gap.
            .Maximum = 15
            .Minimum = 0
            .Top = numInchFractionUp.Top
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        ' Display name used as the prefix of GetText.
        myItemName = CResource.GetResource(strResource, "", "")

        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                myUnit = Me.lblUnit.Text
                Me.numMetric.Visible = True
                Me.numInch.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.Inch
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                myUnit = Me.lblUnit.Text
                Me.numInch.Visible = True
                Me.numMetric.Visible = False
                Me.numInchFractionUp.Visible = False
                Me.numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.InchFraction
                ' Only fraction mode makes the label and myUnit differ.
                Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.numInchFractionUp.Visible = True
                Me.numInchFractionDown.Visible = True
                Me.numInch.Visible = False
                Me.numMetric.Visible = False
        End Select

        ' A Nothing argument skips the range text entirely.
        If (strAreaText IsNot Nothing) Then
            ' The format resource receives the minimum then the maximum as its two arguments in
            ' every unit mode.
            strRes = CResource.GetResource("Useful_ValueArea", "", "")
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    strAreaText += " " & String.Format(strRes, CStr(myMinMilli), CStr(myMaxMilli))
                Case CEnumDefine.UnitType.Inch
                    strAreaText += " " & String.Format(strRes, CStr(myMinInch), CStr(myMaxInch))
                Case CEnumDefine.UnitType.InchFraction
                    ' Zero parts are omitted. Whole 0 with sixteenths 3 gives "3/16", whole 2 with
                    ' sixteenths 0 gives "2 " with a trailing space, and both zero give an empty
                    ' string.
                    strMin = ""
                    If (myMinInchFractionUp <> 0) Then
                        strMin = myMinInchFractionUp & " "
                    End If
                    If (myMinInchFractionDown <> 0) Then
                        strMin &= myMinInchFractionDown & "/16"
                    End If
                    strMax = ""
                    If (myMaxInchFractionUp <> 0) Then
                        strMax = myMaxInchFractionUp & " "
                    End If
                    If (myMaxInchFractionDown <> 0) Then
                        strMax &= myMaxInchFractionDown & "/16"
                    End If

                    strAreaText += " " & String.Format(strRes, strMin, strMax)

            End Select
        End If
    End Sub

    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, _
                                ByVal intMicroMeterMin As Integer, _
                                ByRef dblMaxInch As Double, _
                                ByRef dblMinInch As Double)
        ' An offset of 1000 works at thousandths of an inch.
        Dim dblOffset As Double = 10 ^ 3
        Dim dblTmpMaxInch As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTmpMaxInch)
        Dim dblTmpMinInch As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTmpMinInch)

        ' The maximum is truncated toward zero so the editor bound never exceeds the converted
        ' maximum. For example, 1.96799 becomes Fix(1967.99)/1000 = 1.967.
        dblMaxInch = CDec(Fix(dblTmpMaxInch * dblOffset) / dblOffset)
        ' Multiplication and division run left to right inside Fix, so this test compares the
        ' minimum with its integer part. Only a whole-inch minimum is kept as is. Otherwise
        ' Fix(x*1000+1)/1000 is used: 0.00098 gives Fix(1.98)/1000 = 0.001.
        If (Fix(dblTmpMinInch * dblOffset / dblOffset) = dblTmpMinInch) Then
            dblMinInch = CDec(dblTmpMinInch)
        Else
            dblMinInch = CDec(Fix(dblTmpMinInch * dblOffset + 1) / dblOffset)
        End If
    End Sub

    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, _
                                        ByVal intMicroMeterMin As Integer, _
                                        ByRef intMaxInchFractionUp As Integer, _
                                        ByRef intMaxInchFractionDown As Integer, _
                                        ByRef intMinInchFractionUp As Integer, _
                                        ByRef intMinInchFractionDown As Integer)

        Dim dblFraction As Double = 1
        Dim dblMaxInchFraction As Double
        ' Both bounds are converted to decimal inches before being split into fractions.
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMaxInchFraction)
        Dim dblMinInchFraction As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMinInchFraction)
        ' Denominator 16 yields whole inches in Up and sixteenths in Down, the same split
        ' InitControl writes as "n/16" in the range text.
        CCalc.FloatToFraction(dblMaxInchFraction, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        CCalc.FloatToFraction(dblMinInchFraction, 16, intMinInchFractionUp, intMinInchFractionDown)
    End Sub
#End Region
#End Region

#Region "control event"
    ''' <summary>
    ''' Each KeyUp handler calls the same helper as the matching ValueChanged handler, so typing and
    ''' spinning both raise DataChanged.
    ''' </summary>
    Private Sub numInch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call ChangedInchValue()
    End Sub

    Private Sub numInchFraction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call ChangedMetricValue()
    End Sub

    Private Sub numInch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ChangedInchValue()
    End Sub
    Private Sub numInchFraction_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ChangedMetricValue()
    End Sub
    ''' <summary>
    ''' The three helpers raise DataChanged with identical arguments. Their unit-specific names only
    ''' separate the call sites.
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
#End Region

End Class
End Namespace

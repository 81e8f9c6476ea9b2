' A user control for entering one length setting in millimetres, in decimal inches, or in whole
' inches plus sixteenths, while callers exchange the value as a millimetre string. InitControl
' must run first. It picks the unit, sets the allowed range for the kind of setting, converts that
' range into each unit, and shows the matching input. It can also append a range hint to caller
' text. After that, SetData and GetGUI/GetData move the value between millimetres, the integer
' that CCalc.MilliMeterToCentMicroMeter produces, and the visible input. GetText builds a
' "name:value unit" line, and user edits raise DataChanged.
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.GUI.UserComponent

Namespace GUI.Setting.Address.UserControl

    Partial Public Class UCtlSizeSetting
        Inherits System.Windows.Forms.UserControl

        Public Sub New()
            InitializeComponent()
        End Sub

#Region "Events"

        '変更を通知するイベント
        Public Event DataChanged(ByVal sender As Object)

#End Region

        ''' <summary>
        ''' Reads or writes the unit label directly. InitControl overwrites the label, so a custom
        ''' text must be set after InitControl.
        ''' </summary>
        Public Property UnitText As String
            Get
                Return Me.lblUnit.Text
            End Get
            Set(value As String)
                Me.lblUnit.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Loads a millimetre string into the input that matches the unit type chosen by
        ''' InitControl. A non-numeric string such as "abc", or a failed conversion, is shown as
        ''' zero.
        ''' </summary>
        Public Sub SetData(ByVal strMilli As String)
            Dim outMicroMeter As Integer

            ' The handlers are detached first so that the writes below do not raise DataChanged as
            ' if the user had edited. RemoveHandler on a handler that is not attached does
            ' nothing, so the first call is fine.
            RemoveHandlerProcess()

            If IsNumeric(strMilli) Then
                If Not CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), outMicroMeter) Then
                    outMicroMeter = 0
                End If
            Else
                outMicroMeter = 0
            End If

            Dim inchMax As Integer
            Dim inchMin As Integer

            Select Case Me.myUnitType
                Case UnitType.Metric
                    CFormUtility.ToMilliMeter(outMicroMeter, Me.numMetric)

                Case UnitType.Inch
                    ' Only the decimal-inch path clamps here. The inch limits set by InitControl
                    ' are turned back into the same integer scale, and the value is pulled to the
                    ' nearest limit if it falls outside.
                    CCalc.InchToCentMicroMeter(Me.myMaxInch, inchMax, False)
                    CCalc.InchToCentMicroMeter(Me.myMinInch, inchMin, False)

                    If outMicroMeter < inchMin Then
                        outMicroMeter = inchMin
                    ElseIf outMicroMeter > inchMax Then
                        outMicroMeter = inchMax
                    End If
                    CFormUtility.ToInch(outMicroMeter, Me.numInch)

                Case UnitType.InchFraction
                    CFormUtility.ToInchFraction(outMicroMeter, Me.numInchFractionUp, Me.numInchFractionDown)

            End Select

            ' Each call removes the handlers before it adds them, so repeated SetData calls do not
            ' stack extra subscriptions from this pair of methods.
            AddHandlerProcess()

        End Sub

        ''' <summary>
        ''' Reads the visible input back as millimetres. Each unit's reader yields the integer-scale
        ''' value, and CentMicroMeterToMilliMeter turns it into a Double. With an unhandled unit
        ''' type the integer stays 0, and the converted zero is returned.
        ''' </summary>
        Public Function GetGUI() As Double
            Dim res As Double = 0
            Dim outMicrometer As Integer = Nothing

            Select Case Me.myUnitType
                Case UnitType.Metric
                    outMicrometer = CFormUtility.FromMilliMeter(Me.numMetric)

                Case UnitType.Inch
                    outMicrometer = CFormUtility.FromInch(Me.numInch)

                Case UnitType.InchFraction
                    ' The fraction reader also receives the sixteenths limits and the millimetre
                    ' limits computed in InitControl.
                    outMicrometer = CFormUtility.FromInchFraction(Me.numInchFractionUp, Me.numInchFractionDown, _
                                                    Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, Me.myMinInchFractionUp, Me.myMinInchFractionDown, _
                                                    myMaxMilli, myMinMilli)

            End Select

            CCalc.CentMicroMeterToMilliMeter(outMicrometer, res)
            Return res

        End Function

        ''' <summary>
        ''' Writes the current value as a millimetre string through the ByRef argument.
        ''' Double.ToString follows the current culture's decimal separator.
        ''' </summary>
        Public Sub GetData(ByRef strMilli As String)
            strMilli = GetGUI.ToString
        End Sub

        ''' <summary>
        ''' Returns its argument unchanged; GetValue passes the millimetre string through it.
        ''' </summary>
        Public Function CreateValueList(ByVal _Value As String) As String
            Return _Value
        End Function

        Public Function GetValue() As String
            Return Me.CreateValueList(GetGUI.ToString)
        End Function

        ''' <summary>
        ''' Builds the "name:value unit" line from the ValueText of whichever input the unit type
        ''' uses.
        ''' </summary>
        Public Function GetText() As String
            Select Case Me.myUnitType
                Case UnitType.Metric
                    Return Me.myItemName & ":" & Me.numMetric.ValueText & Me.lblUnit.Text

                Case UnitType.Inch
                    Return Me.myItemName & ":" & Me.numInch.ValueText & Me.lblUnit.Text

                Case UnitType.InchFraction
                    ' For fractions, zero parts are dropped. A whole part only gives "name:2" plus
                    ' the inch unit. Sixteenths only gives the numerator, the fraction label and
                    ' the inch unit. With both, such as 1 and 5, the result is "name:1 5" followed
                    ' by the fraction label and the inch unit.
                    If Me.numInchFractionDown.Value = 0 Then
                        Return Me.myItemName & ":" & numInchFractionUp.ValueText & Me.myUnit
                    ElseIf Me.numInchFractionUp.Value = 0 Then
                        Return Me.myItemName & ":" & numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit
                    Else
                        Return Me.myItemName & ":" & numInchFractionUp.ValueText & " " & Me.numInchFractionDown.ValueText & Me.lblUnit.Text & Me.myUnit
                    End If

                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Must run before SetData, GetGUI or GetText. strResource both selects the SheetSizeWide
        ''' range and serves as the resource key of the item name. When strAreaText is not Nothing,
        ''' a range hint is appended to it through ByRef. Combinations not matched below leave
        ''' myMaxMilli and myMinMilli at their previous values, which are zero on a fresh control.
        ''' </summary>
        Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal strResource As String, ByVal enmUnitType As UnitType, ByRef strAreaText As String, ByVal enmNumericType As NumericType)
            Me.myUnitType = enmUnitType

            Select Case enmNumericType
                Case NumericType.SheetSizeWide
                    Select Case enmUnitType
                        Case UnitType.InchFraction
                            ' For SheetSizeWide the minimum depends on the unit and the maximum
                            ' depends on the resource name. 50.8 mm is exactly 2 inches.
                            myMinMilli = 50.8
                        Case Else
                            Select Case strResource
                                Case "PaperFeedDimensionX"
                                    myMinMilli = 30.0
                                Case "PaperFeedDimensionY"
                                    myMinMilli = 30.0
                            End Select
                    End Select

                    Select Case strResource
                        Case "PaperFeedDimensionX"
                            myMaxMilli = 297.0
                        Case "PaperFeedDimensionY"
                            myMaxMilli = 432.0
                    End Select

                Case NumericType.PrintTopPosition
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

                Case NumericType.ScanPosition
                    myMaxMilli = 30.0
                    Select Case enmUnitType
                        Case UnitType.Metric
                            myMinMilli = 0.1
                        Case UnitType.Inch
                            myMinMilli = 0.025
                        Case UnitType.InchFraction
                            myMinMilli = 1.587
                    End Select

                Case NumericType.BookFoldingBackCover
                    Select Case enmUnitType
                        Case UnitType.Metric
                            myMaxMilli = 50.0
                            myMinMilli = 0.1
                        Case UnitType.Inch
                            ' 49.9872 mm is exactly 1.968 inches, so the inch limit needs no
                            ' cutting.
                            myMaxMilli = 49.9872
                            myMinMilli = 0.025
                        Case UnitType.InchFraction
                            myMaxMilli = 49.9872
                            myMinMilli = 1.587
                    End Select

            End Select

            ' The millimetre limits are converted to the integer scale once, and both inch ranges
            ' are derived from these integers, so all three units describe the same span.
            Dim intMicroMeterMax As Integer
            Dim intMicroMeterMin As Integer
            CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMicroMeterMax)
            CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMicroMeterMin)

            'インチの最大、最小。最大最小を超えないように丸める。
            GetRangeForInch(intMicroMeterMax, intMicroMeterMin, Me.myMaxInch, Me.myMinInch)

            'インチ分数の最大、最大、最小、最小。
            GetRangeForInchFraction(intMicroMeterMax, intMicroMeterMin, _
                                    Me.myMaxInchFractionUp, Me.myMaxInchFractionDown, Me.myMinInchFractionUp, Me.myMinInchFractionDown)

            ' Each input gets the range for its unit. numMetric steps by 0.1 mm. numInch shows
            ' four decimals, although its limits are cut to three.
            With numMetric
                .Maximum = myMaxMilli
                .Minimum = myMinMilli
                .Top = 0
                .Left = 0
                .DecimalPlaces = 1
                .Increment = 0.1
            End With

            With numInch
                .Maximum = myMaxInch
                .Minimum = myMinInch
                .Top = 0
                .Left = 0
                .DecimalPlaces = 4
                .Increment = 1 / 10 ^ 4
            End With

            With numInchFractionUp
                .Maximum = myMaxInchFractionUp
                .Minimum = myMinInchFractionUp
                .Top = 0
                .Left = 0
                .DecimalPlaces = 0
                .Increment = 1
            End With

            ' The sixteenths input always spans 0 to 15 and sits 4 pixels right of the whole-inch
            ' input. The combined limits are handed to FromInchFraction when GetGUI reads the
            ' value.
            With numInchFractionDown
                .Maximum = 15
                .Minimum = 0
                .Top = numInchFractionUp.Top
                .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
                .DecimalPlaces = 0
            End With

            myItemName = CResource.GetResource(strResource, , )

            ' The label is shown beside the input, and myUnit is what GetText appends. They match
            ' except for InchFraction, where the label holds the fraction unit and myUnit holds
            ' the inch unit.
            Select Case Me.myUnitType
                Case UnitType.Metric
                    Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", , )

                    Me.myUnit = Me.lblUnit.Text

                    Me.numMetric.Visible = True
                    Me.numInch.Visible = False
                    Me.numInchFractionUp.Visible = False
                    Me.numInchFractionDown.Visible = False

                Case UnitType.Inch
                    Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", , )

                    Me.myUnit = Me.lblUnit.Text

                    Me.numInch.Visible = True
                    Me.numMetric.Visible = False
                    Me.numInchFractionUp.Visible = False
                    Me.numInchFractionDown.Visible = False

                Case UnitType.InchFraction
                    Me.lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", , )

                    Me.myUnit = CResource.GetResource("Unit_SizeSetting_Inch", , )

                    Me.numInchFractionUp.Visible = True
                    Me.numInchFractionDown.Visible = True
                    Me.numInch.Visible = False
                    Me.numMetric.Visible = False

            End Select

            If strAreaText IsNot Nothing Then
                Dim strBuf As String
                Dim minText As String
                Dim maxText As String

                ' This resource is used as a String.Format pattern, with {0} as the minimum and
                ' {1} as the maximum.
                strBuf = CResource.GetResource("Useful_ValueArea", , )

                Select Case Me.myUnitType
                    Case UnitType.Metric
                        strAreaText = strAreaText & " " & String.Format(strBuf, CStr(Me.myMinMilli), CStr(Me.myMaxMilli))

                    Case UnitType.Inch
                        strAreaText = strAreaText & " " & String.Format(strBuf, CStr(Me.myMinInch), CStr(Me.myMaxInch))

                    Case UnitType.InchFraction
                        ' Zero parts are left out. Whole 2 with sixteenths 0 gives "2 " with a
                        ' trailing space, whole 0 with 1 gives "1/16", and two zero parts give
                        ' empty text.
                        minText = ""
                        If myMinInchFractionUp <> 0 Then
                            minText = CStr(myMinInchFractionUp) & " "
                        End If
                        If myMinInchFractionDown <> 0 Then
                            minText = minText & CStr(myMinInchFractionDown) & "/16"
                        End If
                        maxText = ""
                        If myMaxInchFractionUp <> 0 Then
                            maxText = CStr(myMaxInchFractionUp) & " "
                        End If
                        If myMaxInchFractionDown <> 0 Then
                            maxText = maxText & CStr(myMaxInchFractionDown) & "/16"
                        End If
                        strAreaText = strAreaText & " " & String.Format(strBuf, minText, maxText)

                End Select
            End If
        End Sub

        ''' <summary>
        ''' Converts the integer limits to inches and cuts them to three decimals. The maximum is
        ''' truncated down, so about 11.6929 inches (297 mm) becomes 11.692.
        ''' </summary>
        Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
            Dim ai As Double
            Dim ii As Double
            Dim k As Double

            k = 10.0 ^ 3.0

            CCalc.CentMicroMeterToInch(intMicroMeterMax, ai)
            CCalc.CentMicroMeterToInch(intMicroMeterMin, ii)

            dblMaxInch = CDec(Fix(ai * k) / k)
            ' Fix(ii * k / k) works out to Fix(ii), so only a whole-inch minimum is kept as is.
            ' Any other minimum is truncated at the thousandth and raised by one; about 0.00098
            ' inches gives Fix(0.98 + 1) / 1000 = 0.001.
            If Fix(ii * k / k) = ii Then
                dblMinInch = CDec(ii)
            Else
                dblMinInch = CDec(Fix(ii * k + 1.0) / k)
            End If
        End Sub

        ''' <summary>
        ''' Turns both limits into inches, then into a whole part and a count of sixteenths through
        ''' FloatToFraction with denominator 16. How that fraction is rounded is decided inside
        ''' CCalc.
        ''' </summary>
        Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
                ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, _
                ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)
            Dim frac As Double = 1.0
            Dim aiFraction As Double
            CCalc.CentMicroMeterToInch(intMicroMeterMax, aiFraction)
            Dim iiFraction As Double
            CCalc.CentMicroMeterToInch(intMicroMeterMin, iiFraction)
            CCalc.FloatToFraction(aiFraction, 16, intMaxInchFractionUp, intMaxInchFractionDown)
            CCalc.FloatToFraction(iiFraction, 16, intMinInchFractionUp, intMinInchFractionDown)
        End Sub

        ''' <summary>
        ''' Key-up and value-change handlers all end in DataChanged without passing a value, so
        ''' listeners read the value back through GetValue or GetData.
        ''' </summary>
        Private Sub numInch_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
            ChangedInchValue()
        End Sub
        Private Sub numInchFraction_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
            ChangedFractionInchValue()
        End Sub
        Private Sub numMetric_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs)
            ChangedMetricValue()
        End Sub
        Private Sub numInch_ValueChanged(sender As Object, e As System.EventArgs)
            ChangedInchValue()
        End Sub
        Private Sub numInchFraction_ValueChanged(sender As Object, e As System.EventArgs)
            ChangedFractionInchValue()
        End Sub
        Private Sub numMetric_ValueChanged(sender As Object, e As System.EventArgs)
            ChangedMetricValue()
        End Sub

        Private Sub ChangedInchValue()
            '変更通知
            RaiseEvent DataChanged(Me)
        End Sub

        Private Sub ChangedFractionInchValue()
            '変更通知
            RaiseEvent DataChanged(Me)
        End Sub

        Private Sub ChangedMetricValue()
            '変更通知
            RaiseEvent DataChanged(Me)
        End Sub

        ''' <summary>
        ''' Both fraction inputs share one ValueChanged handler, so a change to either part is
        ''' reported the same way.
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

        ''' <summary>
        ''' Set by InitControl; every Select Case in the control branches on it.
        ''' </summary>
        Private myUnitType As UnitType
        Private myItemName As String
        ''' <summary>
        ''' Limits in millimetres for the current kind of setting, used by numMetric, the area text
        ''' and FromInchFraction.
        ''' </summary>
        Private myMaxMilli As Double
        Private myMinMilli As Double
        ''' <summary>
        ''' Inch limits at three decimals, used by numInch and by the clamping in SetData.
        ''' </summary>
        Private myMaxInch As Double
        Private myMinInch As Double
        ''' <summary>
        ''' Fraction limits as whole inches plus sixteenths, used for the whole-inch input's range,
        ''' FromInchFraction and the area text.
        ''' </summary>
        Private myMaxInchFractionUp As Integer
        Private myMaxInchFractionDown As Integer
        Private myMinInchFractionUp As Integer
        Private myMinInchFractionDown As Integer

        ''' <summary>
        ''' The unit appended by GetText. It differs from lblUnit only for InchFraction.
        ''' </summary>
        Private myUnit As String

    End Class

End Namespace

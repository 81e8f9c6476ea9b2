' A user control for entering one size value in a chosen unit mode: millimetres, decimal inches,
' or inches as a whole number plus sixteenths. Values pass between callers and the control as
' millimetres and go through an integer CentMicroMeter value, using the CCalc and CFormUtility
' helpers. Call InitControl first: it sets the unit mode and the millimetre limits, derives the
' inch and fraction limits, sets up the numeric boxes and shows only the ones the mode uses.
' SetData then loads a value with change handlers detached, and re-attaches them afterwards.
' GetGUI, GetData, GetValue and GetText read the visible boxes back, and edits raise DataChanged.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.GUI.UserComponent
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting
    ''' <summary>
    ''' Raised by every ValueChanged or KeyUp handler through the Changed* methods; the sender is
    ''' always this control.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object)

    '-------------------------------------------------------------------------------
    ' プロパティ定義
    '-------------------------------------------------------------------------------

    ' 単位表記に使用できるテキストの設定
    Public Property UnitText() As String
        Get
            ' Reads and writes the label text directly; InitControl overwrites it with the unit
            ' resource for the chosen mode.
            Return lblUnit.Text
        End Get
        Set(ByVal value As String)
            lblUnit.Text = value
        End Set
    End Property

    ' 設定データ（単位：㎜をcm/μmに変換して設定する）
    Public Sub SetData(ByVal strMilli As String)
        Dim intVal As Integer
        Dim intBefor As Integer
        Dim intTemp As Integer

        ' Handlers are detached so that writing the loaded value into the boxes raises no
        ' DataChanged; detaching ones that are not yet attached does nothing.
        RemoveHandlerProcess()

        ' Non-numeric text, or a conversion that reports failure, loads as 0.
        If IsNumeric(strMilli) = True Then
            If CCalc.MilliMeterToCentMicroMeter(CType(strMilli, Double), intVal) = False Then
                intVal = 0
            End If
        Else
            intVal = 0
        End If

        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                ' Metric mode does no clamping here before writing the value.
                CFormUtility.ToMilliMeter(intVal, numMetric)
            Case CEnumDefine.UnitType.Inch
                ' Only inch mode clamps the incoming value: intBefor receives the upper bound and
                ' intTemp the lower bound, both converted back from the inch limits. A value below
                ' the lower bound becomes that bound, and one above the upper bound becomes that
                ' bound.
                CCalc.InchToCentMicroMeter(myMaxInch, intBefor, False)
                CCalc.InchToCentMicroMeter(myMinInch, intTemp, False)
                If intVal < intTemp Then
                    intVal = intTemp
                ElseIf intVal > intBefor Then
                    intVal = intBefor
                End If
                CFormUtility.ToInch(intVal, numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' Fraction mode writes the value without clamping here; the whole part and the
                ' sixteenths go to separate boxes.
                CFormUtility.ToInchFraction(intVal, numInchFractionUp, numInchFractionDown)
        End Select

        ' Re-attaching here is the only place in this code that connects the ValueChanged
        ' handlers, so DataChanged from value edits only starts after the first SetData.
        AddHandlerProcess()
    End Sub

    ' 取得データ（単位：cm/μmを㎜に変換して返す）
    Public Function GetGUI() As Double
        Dim dblVal As Double = 0
        Dim intVal As Integer

        ' If the unit type matches no case, intVal keeps its default of 0, and the result is the
        ' conversion of 0.
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                intVal = CFormUtility.FromMilliMeter(numMetric)
            Case CEnumDefine.UnitType.Inch
                intVal = CFormUtility.FromInch(numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' The fraction read-back also receives the fraction limits and the millimetre
                ' limits set up by InitControl.
                intVal = CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, myMaxMilli, myMinMilli)
        End Select
        CCalc.CentMicroMeterToMilliMeter(intVal, dblVal)

        Return (dblVal)
    End Function

    ' 取得データ（単位：cm/μmを㎜に変換して設定する）
    Public Sub GetData(ByRef strMilli As String)
        strMilli = GetGUI.ToString()
    End Sub

#Region "XMLパース用関数"
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function

    Public Function GetValue() As String
        ' CreateValueList returns its argument unchanged, so GetValue returns the same text as
        ' GetGUI().ToString().
        Return (Me.CreateValueList(GetGUI.ToString()))
    End Function

    Public Function GetText() As String
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                Return (myItemName & ":" & numMetric.ValueText() & lblUnit.Text)
            Case CEnumDefine.UnitType.Inch
                Return (myItemName & ":" & numInch.ValueText() & lblUnit.Text)
            Case CEnumDefine.UnitType.InchFraction
                ' Builds a label such as "Name:2 3" plus the unit texts for 2 and 3/16. A zero
                ' sixteenths part shows only the whole number with the inch unit. A zero whole
                ' part shows only the sixteenths with the fraction label and the inch unit.
                If (numInchFractionDown.Value = 0) Then
                    Return (myItemName & ":" & numInchFractionUp.ValueText() & myUnit)
                ElseIf (numInchFractionUp.Value = 0) Then
                    Return (myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & myUnit)
                Else
                    Return (myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & myUnit)
                End If
            Case Else
                Return ("")
        End Select
    End Function
#End Region

    '-------------------------------------------------------------------------------
    ' メソッド定義
    '-------------------------------------------------------------------------------
    ' コントロール初期化処理
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal strResource As String, ByVal enmUnitType As CEnumDefine.UnitType, ByRef strAreaText As String, ByVal enmNumericType As CEnumDefine.NumericType)

        Dim intMax As Integer
        Dim intMin As Integer
        ' The mode is stored first because SetData, GetGUI and GetText all branch on it later.
        myUnitType = enmUnitType
        Dim strAreaFormat As String
        Dim strMaxInchFraction As String
        Dim strMinInchFraction As String

        Select Case enmNumericType
            Case CEnumDefine.NumericType.OriginalSize
                ' For OriginalSize in metric or inch mode, only the two paper-feed resources set a
                ' minimum of 30 mm. Any other resource keeps the previous myMinMilli, which starts
                ' at 0. Fraction mode always uses 50.8 mm.
                If enmUnitType <> CEnumDefine.UnitType.InchFraction Then
                    Select Case strResource
                        Case "PaperFeedDimensionX"
                            myMinMilli = 30
                        Case "PaperFeedDimensionY"
                            myMinMilli = 30
                    End Select
                Else
                    myMinMilli = 50.8
                End If

                ' For example, PaperFeedDimensionY in metric mode gives a range of 30 to 432 mm.
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        myMaxMilli = 297
                    Case "PaperFeedDimensionY"
                        myMaxMilli = 432
                End Select

            Case CEnumDefine.NumericType.DefaultSize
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
            Case CEnumDefine.NumericType.FinishingValue
                myMaxMilli = 30
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        myMinMilli = 1.587
                End Select
            Case CEnumDefine.NumericType.ResolutionValue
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

        ' 単位変換
        CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMax)
        ' Both millimetre limits are converted to integers once, and the inch and fraction ranges
        ' are derived from these integers.
        CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMin)
        GetRangeForInch(intMax, intMin, myMaxInch, myMinInch)
        GetRangeForInchFraction(intMax, intMin, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)
        With numMetric
            ' The metric box steps in 0.1 and shows one decimal place, within the millimetre
            ' limits.
            .Maximum = CType(myMaxMilli, Decimal)
            .Minimum = CType(myMinMilli, Decimal)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 1
            .Increment = CType(0.1, Decimal)
        End With
        With numInch
            ' The inch box shows four decimals and steps by 0.0001, within the limits from
            ' GetRangeForInch.
            .Maximum = CType(myMaxInch, Decimal)
            .Minimum = CType(myMinInch, Decimal)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = CType(0.0001, Decimal)
        End With
        With numInchFractionUp
            .Maximum = CType(myMaxInchFractionUp, Decimal)
            .Minimum = CType(myMinInchFractionUp, Decimal)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With
        With numInchFractionDown
            ' The sixteenths box runs from 0 to 15 and sits 4 pixels to the right of the
            ' whole-number box.
            .Maximum = 15
            .Minimum = 0
            .Top = numInchFractionUp.Top
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        ' エリア幅表示
        myItemName = CResource.GetResource(strResource, "", "")
        ' 単位設定
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                myUnit = lblUnit.Text
                numMetric.Visible = True
                numInch.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.Inch
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                myUnit = lblUnit.Text
                numInch.Visible = True
                numMetric.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False
            Case CEnumDefine.UnitType.InchFraction
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                ' In fraction mode the label shows the fraction unit, while myUnit keeps the inch
                ' unit text that GetText appends.
                myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False
        End Select

        ' strAreaText is passed by reference: when it is not Nothing, the allowed range is
        ' appended to it in the current mode's notation; Nothing skips this step.
        If (Not strAreaText Is Nothing) Then
            ' 属性値取得
            strAreaFormat = CResource.GetResource("Useful_ValueArea", "", "")
            ' 属性値成形
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    strAreaText &= " " & String.Format(strAreaFormat, CStr(myMinMilli), CStr(myMaxMilli))
                Case CEnumDefine.UnitType.Inch
                    strAreaText &= " " & String.Format(strAreaFormat, CStr(myMinInch), CStr(myMaxInch))
                Case CEnumDefine.UnitType.InchFraction
                    strMinInchFraction = ""
                    ' Zero parts are left out. A minimum of 2 and 0/16 prints "2 ", and 0 and 3/16
                    ' prints "3/16".
                    If (myMinInchFractionUp <> 0) Then
                        strMinInchFraction = CStr(myMinInchFractionUp) & " "
                    End If
                    If (myMinInchFractionDown <> 0) Then
                        strMinInchFraction &= CStr(myMinInchFractionDown) & "/16"
                    End If

                    strMaxInchFraction = ""
                    If (myMaxInchFractionUp <> 0) Then
                        strMaxInchFraction = CStr(myMaxInchFractionUp) & " "
                    End If
                    If (myMaxInchFractionDown <> 0) Then
                        strMaxInchFraction &= CStr(myMaxInchFractionDown) & "/16"
                    End If

                    strAreaText &= " " & String.Format(strAreaFormat, CStr(strMinInchFraction), CStr(strMaxInchFraction))
            End Select
        End If

    End Sub

#Region "Inchの範囲指定値を取得"
    ''' <summary>
    ''' Converts the integer limits to inches and keeps three decimals. The maximum is truncated: a
    ''' converted 11.6929 becomes 11.692.
    ''' </summary>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)

        Dim dblScale As Double
        dblScale = 10 ^ 3

        Dim dblTemp As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTemp)
        Dim dblTemp2 As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTemp2)

        dblMaxInch = Convert.ToDecimal(Fix(dblTemp * dblScale) / dblScale)
        ' This test compares the value with its own whole-number part, so only a whole-inch
        ' minimum is kept as it is. Any other minimum takes the round-up branch. For example,
        ' 0.000984 becomes Fix(0.984 + 1) / 1000 = 0.001.
        If (Fix((dblTemp2 * dblScale) / dblScale) = dblTemp2) Then
            dblMinInch = Convert.ToDecimal(dblTemp2)
        Else
            dblMinInch = Convert.ToDecimal(Fix(dblTemp2 * dblScale + 1) / dblScale)
        End If
    End Sub

#End Region

#Region "InchFractionの範囲指定値を取得"
    ''' <summary>
    ''' Converts both limits to inches and splits each into a whole-number part and a sixteenths
    ''' part, with the denominator fixed at 16. The sixteenths part matches the 0 to 15 range of the
    ''' sixteenths box.
    ''' </summary>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)

        Dim intScale As Integer = 1

        '最大値設定
        Dim dblTemp As Double
        Dim dblTemp2 As Double
        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTemp)
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTemp2)

        CCalc.FloatToFraction(dblTemp, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        CCalc.FloatToFraction(dblTemp2, 16, intMinInchFractionUp, intMinInchFractionDown)

    End Sub
#End Region

    ' KeyUp
    Private Sub numInch_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' KeyUp and ValueChanged for each box lead to the same notification.
        ChangedInchValue()
    End Sub
    Private Sub numInchFraction_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ChangedMetricValue()
    End Sub

    ' ValueChanged
    Private Sub numInch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedInchValue()
    End Sub
    Private Sub numInchFraction_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedMetricValue()
    End Sub

    ''' <summary>
    ''' All three Changed methods do the same thing: they raise DataChanged with this control as the
    ''' sender.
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

    ' HandlerProcess
    Private Sub RemoveHandlerProcess()
        ' Both fraction boxes share one handler, so it has to be removed from each of them.
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub
    ''' <summary>
    ''' This must mirror RemoveHandlerProcess one for one. Each call in SetData adds the handlers
    ''' once after removing them once, so the handlers are not attached twice.
    ''' </summary>
    Private Sub AddHandlerProcess()
        AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

    '-------------------------------------------------------------------------------
    ' 変数定義
    '-------------------------------------------------------------------------------
    ' メンバ変数
    Private myUnitType As CEnumDefine.UnitType
    Private myItemName As String
    ''' <summary>
    ''' The millimetre limits are set by InitControl per numeric type and unit mode. They feed the
    ''' metric box bounds, the range text and the fraction read-back.
    ''' </summary>
    Private myMaxMilli As Double
    Private myMinMilli As Double
    ''' <summary>
    ''' The inch limits come from GetRangeForInch. SetData uses them for clamping, and they also
    ''' bound the inch box.
    ''' </summary>
    Private myMaxInch As Double
    Private myMinInch As Double
    ''' <summary>
    ''' The fraction limits come from GetRangeForInchFraction and are stored as whole inches plus
    ''' sixteenths. They bound the whole-number box and are passed to FromInchFraction.
    ''' </summary>
    Private myMaxInchFractionUp As Integer
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer
    ''' <summary>
    ''' The unit text appended in GetText: it matches the label in metric and inch modes, and holds
    ''' the inch unit in fraction mode.
    ''' </summary>
    Private myUnit As String

End Class


End Namespace

' Provides a size-entry user control that shows one length in one of three unit modes:
' millimetres, decimal inches, or whole inches plus sixteenths. InitControl must be called first.
' It picks the unit mode, sets the allowed millimetre range from the numeric type and resource
' key, and derives matching inch and fraction ranges for the input boxes. SetData then converts a
' millimetre string through an integer intermediate into the visible box. GetGUI, GetData and
' GetValue read it back as millimetres. Any value change by the user raises DataChanged, and
' SetData suppresses that event while it writes.
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh20Plugin.Define.Objects.Defines.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.UnitType
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.NumericType

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting

#Region "Event / Delegate"

    ''' <summary>
    ''' Raised with this control as sender by each of the three Changed helpers, so one handler
    ''' covers every unit mode; SetData detaches the sources so its own writes do not raise it.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object)

#End Region

#Region "Property"

    ''' <summary>
    ''' Reads and writes the unit label directly; InitControl overwrites this text from resources,
    ''' so a value set earlier is lost.
    ''' </summary>
    Public Property UnitText() As String
        Get
            Return Me.lblUnit.Text
        End Get
        Set(ByVal _Value As String)
            Me.lblUnit.Text = _Value
        End Set
    End Property

#End Region

#Region "Method"

    ''' <summary>
    ''' 指定した値でコントロールを設定します。
    ''' </summary>
    ''' <param name="strMilli">設定値(単位 mm)</param>
    Public Sub SetData(ByVal strMilli As String)

        ' Detaching the ValueChanged handlers first means the programmatic writes below do not
        ' raise DataChanged; the matching AddHandlerProcess at the end restores them, keeping one
        ' subscription per handler.
        Call Me.RemoveHandlerProcess()

        Dim intCentMicroMeter As Integer

        ' Input that is not numeric, or that the conversion rejects, falls back to an intermediate
        ' of 0 rather than throwing.
        If IsNumeric(strMilli) = True Then
            If (Library.CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intCentMicroMeter) = False) Then
                intCentMicroMeter = 0
            End If
        Else
            intCentMicroMeter = 0
        End If

        Select Case myUnitType
            Case METRIC
                Library.CFormUtility.ToMilliMeter(intCentMicroMeter, numMetric)

            ' Only the inch branch clamps here, using the truncated and rounded inch limits
            ' converted back to the integer scale; a value below the minimum is raised to it and
            ' one above the maximum is lowered to it.
            Case INCH
                Dim intMaxCentMicroMeter, intMinCentMicroMeter As Integer
                Library.CCalc.InchToCentMicroMeter(Me.myMaxInch, intMaxCentMicroMeter, False)
                Library.CCalc.InchToCentMicroMeter(Me.myMinInch, intMinCentMicroMeter, False)
                If intCentMicroMeter < intMinCentMicroMeter Then
                    intCentMicroMeter = intMinCentMicroMeter
                ElseIf intCentMicroMeter > intMaxCentMicroMeter Then
                    intCentMicroMeter = intMaxCentMicroMeter
                End If
                Library.CFormUtility.ToInch(intCentMicroMeter, numInch)

            Case INCHFRACTION
                Library.CFormUtility.ToInchFraction(intCentMicroMeter, numInchFractionUp, numInchFractionDown)

        End Select

        Call Me.AddHandlerProcess()

    End Sub

    ''' <summary>
    ''' 現在のGUIの値を得ます。
    ''' </summary>
    ''' <returns>値</returns>
    Public Function GetGUI() As Double
        Dim dblRet As Double = 0
        Dim intCentMicroMeter As Integer

        ' Only the box matching the current unit mode is read; for a unit type outside these cases
        ' intCentMicroMeter keeps its default 0.
        Select Case myUnitType
            Case METRIC
                intCentMicroMeter = Library.CFormUtility.FromMilliMeter(numMetric)

            Case INCH
                intCentMicroMeter = Library.CFormUtility.FromInch(numInch)

            Case INCHFRACTION
                ' The fraction reader also receives the fraction limits and the millimetre limits
                ' computed in InitControl, so InitControl must run before this.
                intCentMicroMeter = Library.CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, myMaxMilli, myMinMilli)

        End Select

        Library.CCalc.CentMicroMeterToMilliMeter(intCentMicroMeter, dblRet)

        Return dblRet
    End Function

    ''' <summary>
    ''' 引数に現在のGUIを取得します（単位 mm）。
    ''' </summary>
    ''' <param name="strMilli">設定値(単位 mm)</param>
    Public Sub GetData(ByRef strMilli As String)
        ' Uses the default ToString of the millimetre Double, so the string format follows the
        ' current culture.
        strMilli = Me.GetGUI().ToString
    End Sub

    ''' <summary>
    ''' 引数(_Value)の値を返す。
    ''' </summary>
    ''' <param name="_Value">値</param>
    ''' <returns>値</returns>
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function

    ''' <summary>
    ''' 現在のGUIの値を得ます。
    ''' </summary>
    ''' <returns>値</returns>
    Public Function GetValue() As String
        ' Currently the same as GetData's string, because CreateValueList returns its argument
        ' unchanged.
        Return Me.CreateValueList(Me.GetGUI().ToString)
    End Function

    ''' <summary>
    ''' 現在の設定値(ラベル名と設定値と単位)を得ます。
    ''' </summary>
    ''' <returns>値</returns>
    Public Function GetText() As String

        Select Case myUnitType
            Case METRIC
                Return Me.myItemName & ":" & numMetric.ValueText & lblUnit.Text
            Case INCH
                Return Me.myItemName & ":" & numInch.ValueText & lblUnit.Text
            Case INCHFRACTION
                ' Fraction text leaves out zero parts. With Up=2 and Down=0 the result is "name:2"
                ' plus the inch unit. With Up=0 and Down=5 it is "name:5", then the fraction
                ' label, then the inch unit. With both nonzero, whole and sixteenths are joined by
                ' a space.
                If numInchFractionDown.Value() = 0 Then
                    Return Me.myItemName & ":" & numInchFractionUp.ValueText & Me.myUnit
                ElseIf numInchFractionUp.Value() = 0 Then
                    Return Me.myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & Me.myUnit
                Else
                    Return Me.myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & Me.myUnit
                End If
            ' Unknown unit types give an empty string instead of a label.
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' Controlの初期化を行います。
    ''' </summary>
    ''' <param name="objDefineItem">定義情報オブジェクト</param>
    ''' <param name="strResource">定義情報オブジェクトのResource</param>
    ''' <param name="enmUnitType">単位</param>
    ''' <param name="strAreaText">範囲表示文字列</param>
    ''' <param name="enmNumericType">数値設定種別</param>
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, _
                           ByVal strResource As String, _
                           ByVal enmUnitType As DataObjectV34.Device.Common.CEnumDefine.UnitType, _
                           ByRef strAreaText As String, _
                           ByVal enmNumericType As DataObjectV34.Device.Common.CEnumDefine.NumericType)

        Dim intMaxCentMicroMeter As Integer
        Dim intMinCentMicroMeter As Integer

        ' The unit mode is stored first because GetGUI, SetData and GetText all branch on it
        ' later.
        myUnitType = enmUnitType

        '数値設定種別によって、最大値・最小値を求める
        Select Case enmNumericType
            ' For STEP_SIZE the maximum depends only on the resource key. The minimum is a fixed
            ' 50.8 mm in fraction mode and otherwise depends on the key. A key other than the two
            ' listed leaves the field at its previous value, which is 0 on first use.
            Case STEP_SIZE
                '項目ごとに最大値・最小値を設定する
                Select Case enmUnitType
                    Case INCHFRACTION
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

            ' For RESOLUTION, OFFSET and LINE_SETTING the limits depend only on the unit mode;
            ' each numeric type not listed leaves both limits unchanged.
            Case RESOLUTION
                '単位ごとに最大値・最小値を設定する
                Select Case enmUnitType
                    Case METRIC
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case INCH
                        myMaxMilli = 50.8
                        myMinMilli = 0.025
                    Case INCHFRACTION
                        myMaxMilli = 50.8
                        myMinMilli = 1.587
                End Select

            Case OFFSET
                myMaxMilli = 30.0
                Select Case enmUnitType
                    Case METRIC
                        myMinMilli = 0.1
                    Case INCH
                        myMinMilli = 0.025
                    Case INCHFRACTION
                        myMinMilli = 1.587
                End Select

            Case LINE_SETTING
                Select Case enmUnitType
                    Case METRIC
                        myMaxMilli = 50.0
                        myMinMilli = 0.1
                    Case INCH
                        myMaxMilli = 49.9872
                        myMinMilli = 0.025
                    Case INCHFRACTION
                        myMaxMilli = 49.9872
                        myMinMilli = 1.587
                End Select

        End Select

        '最大と最小から最大と最小を求める
        Library.CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMaxCentMicroMeter)
        ' The millimetre limits must be final before this point, because both range helpers and
        ' the inch boxes derive from these converted integers.
        Library.CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMinCentMicroMeter)
        ' Truncating the maximum and rounding up the minimum keeps the decimal-inch range inside
        ' the millimetre range.
        GetRangeForInch(intMaxCentMicroMeter, intMinCentMicroMeter, myMaxInch, myMinInch)
        GetRangeForInchFraction(intMaxCentMicroMeter, intMinCentMicroMeter, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)


        'numMetric設定
        With numMetric
            .Maximum = CDec(myMaxMilli)
            .Minimum = CDec(myMinMilli)
            .Top = 0
            .Left = 0
            ' One decimal place with a 0.1 step matches the 0.1 mm resolution of the metric
            ' minimums above.
            .DecimalPlaces = 1

            .Increment = 0.1D
        End With

        'numInch設定
        With numInch
            .Maximum = CDec(myMaxInch)
            .Minimum = CDec(myMinInch)
            .Top = 0
            .Left = 0
            ' Four decimals and a 0.0001 step let the box hold any inch value, though
            ' GetRangeForInch limits the bounds to three decimals.
            .DecimalPlaces = 4

            .Increment = 0.0001D
        End With

        'numInchFractionUp設定
        With numInchFractionUp
            .Maximum = CDec(myMaxInchFractionUp)
            .Minimum = CDec(myMinInchFractionUp)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0

            .Increment = 1
        End With

        'numInchFractionDown設定
        With numInchFractionDown
            ' The lower box holds sixteenths, so 0 to 15 covers one whole inch before the upper
            ' box must increase. It sits 4 pixels to the right of the whole-inch box.
            .Maximum = CDec(15)
            .Minimum = CDec(0)
            .Top = numInchFractionUp.Top
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0

        End With

        'ITEM_NAME設定
        Me.myItemName = Library.CResource.GetResource(strResource, "", "")

        '単位を設定
        Select Case Me.myUnitType
            Case METRIC
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                ' myUnit is a separate copy of the unit text: in fraction mode the label shows the
                ' fraction unit while myUnit holds the plain inch unit for GetText.
                Me.myUnit = Me.lblUnit.Text
                numMetric.Visible = True
                numInch.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            Case INCH
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                Me.myUnit = Me.lblUnit.Text
                numInch.Visible = True
                numMetric.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            Case INCHFRACTION
                Me.lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                Me.myUnit = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False

        End Select

        '文字列設定
        If strAreaText Is Nothing Then Exit Sub

        ' strAreaText is ByRef, so the range text is appended to the caller's string; a Nothing
        ' argument skips all of this.
        Dim strTemp As String = Library.CResource.GetResource("Useful_ValueArea", "", "")
        Dim strMinInchFraction As String
        Dim strMaxInchFraction As String

        Select Case Me.myUnitType
            Case METRIC
                strAreaText &= " " & String.Format(strTemp, CStr(myMinMilli), CStr(myMaxMilli))

            Case INCH
                strAreaText &= " " & String.Format(strTemp, CStr(Me.myMinInch), CStr(Me.myMaxInch))

            Case INCHFRACTION
                strMinInchFraction = ""
                ' Zero parts are left out of the fraction range text. For example min Up=0, Down=1
                ' gives "1/16", and max Up=2, Down=0 gives "2 " with a trailing space.
                If (myMinInchFractionUp <> 0) Then
                    strMinInchFraction = myMinInchFractionUp & " "
                End If
                If (myMinInchFractionDown <> 0) Then
                    strMinInchFraction &= myMinInchFractionDown & "/16"
                End If

                strMaxInchFraction = ""
                If (myMaxInchFractionUp <> 0) Then
                    strMaxInchFraction = myMaxInchFractionUp & " "
                End If
                If (myMaxInchFractionDown <> 0) Then
                    strMaxInchFraction &= myMaxInchFractionDown & "/16"
                End If
                strAreaText &= " " & String.Format(strTemp, strMinInchFraction, strMaxInchFraction)

        End Select

    End Sub

    ''' <summary>
    ''' 小数点数3位に丸める値に基づいて範囲を取得する
    ''' </summary>
    ''' <param name="intMicroMeterMax">最大precision 単位µm</param>
    ''' <param name="intMicroMeterMin">最小precision 単位µm</param>
    ''' <param name="dblMaxInch">最大値 小数点数3</param>
    ''' <param name="dblMinInch">最小値 小数点数3</param>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)

        'Decimal 10進数
        Dim dblCoeficient As Double = 10 ^ 3
        ' Both limits are converted to Double inches first; the rounding below then works on three
        ' decimal places.
        Dim dblMaxInchValue As Double
        'Max
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMaxInchValue)
        Dim dblMinInchValue As Double
        'Min
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMinInchValue)

        '最大値（小数点切捨）
        dblMaxInch = CDbl(CDec(Fix(dblMaxInchValue * dblCoeficient) / dblCoeficient))
        '最小値（小数点切上）
        If (Fix(dblMinInchValue * dblCoeficient / dblCoeficient) = dblMinInchValue) Then
            dblMinInch = CDbl(CDec(dblMinInchValue))
        Else
            dblMinInch = CDbl(CDec(Fix(dblMinInchValue * dblCoeficient + 1) / dblCoeficient))
        End If

    End Sub

    ''' <summary>
    ''' 16分の1インチ単位の分数に基づいて範囲を取得する
    ''' </summary>
    ''' <param name="intMicroMeterMax">最大precision 単位µm</param>
    ''' <param name="intMicroMeterMin">最小precision 単位µm</param>
    ''' <param name="intMaxInchFractionUp">最大値</param>
    ''' <param name="intMaxInchFractionDown">最大分数</param>
    ''' <param name="intMinInchFractionUp">最小値</param>
    ''' <param name="intMinInchFractionDown">最小分数</param>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)

        ' Each limit is split into a whole-inch part and a count of sixteenths by FloatToFraction
        ' with denominator 16; these feed the fraction box limits and the range text.
        Dim dblCoeficient As Double = 1
        Dim dblMaxInchValue As Double
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMaxInchValue)
        Dim dblMinInchValue As Double
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMinInchValue)

        '最大値
        Library.CCalc.FloatToFraction(dblMaxInchValue, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        '最小値
        Library.CCalc.FloatToFraction(dblMinInchValue, 16, intMinInchFractionUp, intMinInchFractionDown)

    End Sub

    ''' <summary>
    ''' numControl用EventHandlerの取り下げ
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        ' RemoveHandler on a delegate that is not attached does nothing, so this is harmless even
        ' before the first AddHandlerProcess.
        RemoveHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        RemoveHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        RemoveHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        RemoveHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
    End Sub

    ''' <summary>
    ''' numControl用EventHandlerの設定
    ''' </summary>
    Private Sub AddHandlerProcess()
        ' Both fraction boxes share one handler, so a change to either part raises the same single
        ' DataChanged.
        AddHandler Me.numMetric.ValueChanged, AddressOf Me.numMetric_ValueChanged
        AddHandler Me.numInch.ValueChanged, AddressOf Me.numInch_ValueChanged
        AddHandler Me.numInchFractionUp.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
        AddHandler Me.numInchFractionDown.ValueChanged, AddressOf Me.numInchFraction_ValueChanged
    End Sub

#End Region

#Region "EventHandler"

    ''' <summary>
    ''' These KeyUp handlers raise the same notification as ValueChanged, so typed edits are also
    ''' reported.
    ''' </summary>
    Private Sub numInch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedInchValue()
    End Sub

    Private Sub numInchFraction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Me.ChangedMetricValue()
    End Sub

    Private Sub numInch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ChangedInchValue()
    End Sub

    Private Sub numInchFraction_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ChangedMetricValue()
    End Sub

#End Region

#Region "Private"

    ''' <summary>
    ''' The three helpers are identical now; each is kept per unit mode, so unit-specific handling
    ''' can be added in one place.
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

#Region "Member"

    ''' <summary>
    ''' Set only by InitControl, and used by SetData, GetGUI and GetText to choose which box is
    ''' active.
    ''' </summary>
    Private myUnitType As DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.UnitType    '単位
    Private myItemName As String        '項目名称
    ''' <summary>
    ''' The millimetre limits are the source for every other limit field below; they keep their
    ''' previous values when InitControl matches no case.
    ''' </summary>
    Private myMaxMilli As Double        '最大値 単位mm
    Private myMinMilli As Double        '最小値 単位mm
    Private myMaxInch As Double       '最大値 単位inch
    Private myMinInch As Double       '最小値 単位inch
    ''' <summary>
    ''' Up fields hold the whole-inch part and Down fields the sixteenths, both produced by
    ''' GetRangeForInchFraction.
    ''' </summary>
    Private myMaxInchFractionUp As Integer       '最大値 単位inchFractionUp
    Private myMaxInchFractionDown As Integer     '最大値 単位inchFractionDown
    Private myMinInchFractionUp As Integer       '最小値 単位inchFractionUp
    Private myMinInchFractionDown As Integer     '最小値 単位inchFractionDown
    ''' <summary>
    ''' Holds the unit text used in GetText for fraction mode, where it differs from the label text.
    ''' </summary>
    Private myUnit As String        '単位文字列

#End Region

End Class
End Namespace

' Lets the user edit one size, held as millimetres, in one of three forms: millimetres, decimal
' inches, or whole inches plus sixteenths. InitControl must run first. It fixes the unit type,
' picks a millimetre range from the numeric type and resource name, and derives the inch and
' fraction ranges from that range. It then sets up and shows only the spinners for that unit, and
' can append the allowed range to caller text. SetData loads a millimetre string into the visible
' spinner, and GetGUI, GetData and GetValue read it back as millimetres. Spinner value changes
' raise DataChanged, but those handlers are attached only by SetData, so nothing fires before its
' first call.
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.GUI.UserComponent
Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting

    '*****************************************************************************
    '機能：サイズ設定を行うコントロール（UserControl）
    '*****************************************************************************

#Region "Declaration"

    ''' <summary>
    ''' Raised with this control as sender whenever a spinner's ValueChanged handler runs; it
    ''' carries no value, so listeners call GetGUI or GetText to read it.
    ''' </summary>
    Public Event DataChanged(ByVal sender As Object)

    '単位の形式
    Private myUnitType As CEnumDefine.UnitType

    'コントロールの名称
    Private myItemName As String

    'ミリメートル値
    Private myMaxMilli As Double
    ''' <summary>
    ''' Range in millimetres chosen by InitControl; the inch and fraction ranges are derived from
    ''' it. Cases that assign nothing leave the previous value, which starts at 0.
    ''' </summary>
    Private myMinMilli As Double

    'インチ値
    Private myMaxInch As Double
    Private myMinInch As Double

    'インチ値（少数）
    Private myMaxInchFractionUp As Integer
    ''' <summary>
    ''' Fraction range limits: the Up field holds whole inches and the Down field holds sixteenths,
    ''' as computed by GetRangeForInchFraction with a denominator of 16.
    ''' </summary>
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer

    ''' <summary>
    ''' Unit text used by GetText. For InchFraction it holds the plain inch unit, while lblUnit
    ''' shows the fraction unit; for the other units both are the same.
    ''' </summary>
    Private myUnit As String

#End Region

#Region "MemberProperty"
#End Region

#Region "OriginalProperty"

    ''' <summary>
    ''' Reads and replaces the unit label directly. InitControl overwrites it, so setting it only
    ''' has a lasting effect after InitControl has run.
    ''' </summary>
    Public Property UnitText() As String
        Get
            Return lblUnit.Text
        End Get
        Set(ByVal Value As String)
            lblUnit.Text = Value
        End Set
    End Property

#End Region

#Region "SubroutineFunction"

    Public Sub SetData(ByVal strMilli As String)

        ' Detached first so that writing the spinners below does not raise DataChanged.
        RemoveHandlerProcess()

        '文字列をミリメートルの中央μに変換
        Dim intMicroMeter As Integer
        ' A non-numeric string, or a failed conversion, falls back to 0 rather than raising an
        ' error.
        If IsNumeric(strMilli) Then
            If (Library.CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeter) = False) Then
                intMicroMeter = 0
            End If
        Else
            intMicroMeter = 0
        End If

        '変換の単位タイプにより表示
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                Library.CFormUtility.ToMilliMeter(intMicroMeter, numMetric)
            ' Only the decimal-inch branch clamps here: the value is held to the range that
            ' myMinInch and myMaxInch give back in the integer unit. For example, a value below
            ' the minimum's unit count shows the minimum.
            Case CEnumDefine.UnitType.Inch
                '最小・最大の中央μ
                Dim intMaxμm As Integer
                Dim intMinμm As Integer

                '最小・最大の中央μ（インチ）
                Library.CCalc.InchToCentMicroMeter(myMaxInch, intMaxμm, False)
                Library.CCalc.InchToCentMicroMeter(myMinInch, intMinμm, False)

                Dim mostFit_X As Integer
                If intMicroMeter < intMinμm Then
                    mostFit_X = intMinμm
                ElseIf intMicroMeter > intMaxμm Then
                    mostFit_X = intMaxμm
                Else
                    mostFit_X = intMicroMeter
                End If
                Library.CFormUtility.ToInch(mostFit_X, numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' The fraction helper takes the integer value and fills both the whole-inch
                ' spinner and the sixteenths spinner.
                Library.CFormUtility.ToInchFraction(intMicroMeter, numInchFractionUp, numInchFractionDown)
            Case Else
        End Select

        ' Handlers are detached before and attached only after the values above are written, so
        ' SetData raises no DataChanged.
        AddHandlerProcess()

    End Sub

    ''' <summary>
    ''' Converts whichever spinner matches the unit type into the integer unit, then into
    ''' millimetres. An unmatched unit type leaves the value at 0 and so returns 0 mm.
    ''' </summary>
    Public Function GetGUI() As Double

        '現在値のm
        Dim dblMilli As Double = 0
        '現在値の中央μm
        Dim intMicroMeter As Integer

        'width,heightの単位によってコントロールを読み込み、中央μmを取得する。
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                intMicroMeter = Library.CFormUtility.FromMilliMeter(numMetric)
            Case CEnumDefine.UnitType.Inch
                intMicroMeter = Library.CFormUtility.FromInch(numInch)
            Case CEnumDefine.UnitType.InchFraction
                ' The fraction reader also gets both fraction limits and the millimetre limits, so
                ' the two spinner values can be checked against the range InitControl set.
                intMicroMeter = Library.CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, myMaxMilli, myMinMilli)
            Case Else
        End Select

        '中央μmをmに変換する。
        Library.CCalc.CentMicroMeterToMilliMeter(intMicroMeter, dblMilli)

        Return dblMilli

    End Function

    ''' <summary>
    ''' Gives the same millimetre value as GetGUI, as a string in the caller's variable.
    ''' </summary>
    Public Sub GetData(ByRef strMilli As String)

        strMilli = GetGUI.ToString

    End Sub

    ''' <summary>
    ''' Returns its argument unchanged, so GetValue's result equals GetGUI's millimetre value as a
    ''' string.
    ''' </summary>
    Public Function CreateValueList(ByVal _Value As String) As String
        Return _Value
    End Function

    Public Function GetValue() As String
        Return CreateValueList(GetGUI.ToString())
    End Function

    ''' <summary>
    ''' Builds "name:value+unit" from the spinner's displayed text, so the result follows the
    ''' spinner's decimal places rather than the millimetre value.
    ''' </summary>
    Public Function GetText() As String

        Dim myValueText As String

        '表示している単位で文字の設定
        Select Case myUnitType
            Case CEnumDefine.UnitType.Metric
                myValueText = myItemName + ":" + CStr(numMetric.ValueText) + lblUnit.Text

                Return myValueText

            Case CEnumDefine.UnitType.Inch

                myValueText = myItemName + ":" + CStr(numInch.ValueText) + lblUnit.Text

                Return myValueText

            Case CEnumDefine.UnitType.InchFraction

                ' No sixteenths gives just the whole inches and the inch unit. No whole inches
                ' gives the sixteenths, the fraction label and the inch unit. Otherwise both parts
                ' appear, separated by a space.
                If (numInchFractionDown.Value = 0) Then
                    myValueText = myItemName + ":" + CStr(numInchFractionUp.ValueText) + myUnit
                Else
                    If (numInchFractionUp.Value = 0) Then
                        myValueText = myItemName + ":" + CStr(numInchFractionDown.ValueText) + lblUnit.Text + myUnit
                    Else
                        myValueText = myItemName + ":" + CStr(numInchFractionUp.ValueText) + " " + CStr(numInchFractionDown.ValueText) + lblUnit.Text + myUnit
                    End If
                End If

                Return myValueText

            Case Else

        End Select

        Return ""

    End Function

    ''' <summary>
    ''' Must be called before SetData and GetGUI. strAreaText is ByRef and is only appended to,
    ''' never replaced; pass Nothing to skip the range text.
    ''' </summary>
    Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, ByVal strResource As String, ByVal enmUnitType As CEnumDefine.UnitType, ByRef strAreaText As String, ByVal enmNumericType As CEnumDefine.NumericType)

        myUnitType = enmUnitType

        ' 最大値の設定
        Dim intMaxμm As Integer
        Dim intMinμm As Integer
        Select Case enmNumericType
            ' Tray range: the minimum is 50.8 mm (2 in) for fractions and 30 mm otherwise. The
            ' maximum is 297 mm for X and 432 mm for Y. Any other resource name leaves the
            ' previous limits.
            Case CEnumDefine.NumericType.Tray

                Select Case enmUnitType
                    Case CEnumDefine.UnitType.InchFraction
                        myMinMilli = 50.8
                    Case Else
                        Select Case strResource
                            Case "PaperFeedDimensionX"
                                myMinMilli = 30
                            Case "PaperFeedDimensionY"
                                myMinMilli = 30
                            Case Else
                            'Do Nothing
                        End Select

                End Select
                Select Case strResource
                    Case "PaperFeedDimensionX"
                        myMaxMilli = 297
                    Case "PaperFeedDimensionY"
                        myMaxMilli = 432
                    Case Else
                        'Do Nothing
                End Select
            ' Each numeric type gives its own limits per unit. A unit with no case here keeps the
            ' earlier values in both fields.
            Case CEnumDefine.NumericType.AddresseeBox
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
            ' Note keeps a 30 mm maximum for every unit; only the minimum changes with the unit.
            Case CEnumDefine.NumericType.Note
                myMaxMilli = 30
                Select Case enmUnitType
                    Case CEnumDefine.UnitType.Metric
                        myMinMilli = 0.1
                    Case CEnumDefine.UnitType.Inch
                        myMinMilli = 0.025
                    Case CEnumDefine.UnitType.InchFraction
                        '0.0625インチ
                        myMinMilli = 1.587
                End Select
            Case CEnumDefine.NumericType.Phone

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

        '最大の中央μに変換

        Library.CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMaxμm)

        '最小の中央μに変換
        Library.CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMinμm)

        '変換後の最大値、最小値（インチ）
        GetRangeForInch(intMaxμm, intMinμm, myMaxInch, myMinInch)

        '変換後の最大値、最小値（インチ-分数）
        GetRangeForInchFraction(intMaxμm, intMinμm, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)

        'スピンコントロール(ミリメートル)の初期化
        With numMetric
            ' Maximum is set before Minimum; the order counts if a new minimum would exceed the
            ' spinner's old maximum.
            .Maximum = myMaxMilli
            .Minimum = myMinMilli
            .Top = 0
            .Left = 0
            ' Millimetre entry steps by 0.1, and decimal-inch entry below steps by 0.0001 with
            ' four places shown.
            .DecimalPlaces = 1
            .Increment = 0.1
        End With

        'スピンコントロール(インチ)の初期化
        With numInch
            .Maximum = myMaxInch
            .Minimum = myMinInch
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = 0.0001
        End With

        'スピンコントロール(インチ-分数 上段)の初期化
        With numInchFractionUp
            .Maximum = myMaxInchFractionUp
            .Minimum = myMinInchFractionUp
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With
        'スピンコントロール(インチ-分数 下段)の初期化
        With numInchFractionDown
            ' The sixteenths spinner runs from 0 to 15 for every range and sits 4 pixels to the
            ' right of the whole-inch spinner, at the same top.
            .Maximum = 15
            .Minimum = 0
            .Top = numInchFractionUp.Top
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        'コントロール名設定
        myItemName = Library.CResource.GetResource(strResource, "", "")

        '単位名称
        Select Case myUnitType

            Case CEnumDefine.UnitType.Metric

                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Metric", "", "")

                myUnit = lblUnit.Text

                numMetric.Visible = True
                numInch.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            Case CEnumDefine.UnitType.Inch

                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")

                myUnit = lblUnit.Text

                numInch.Visible = True
                numMetric.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False

            Case CEnumDefine.UnitType.InchFraction

                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")

                ' For fractions the label shows the fraction unit, but myUnit keeps the plain inch
                ' unit that GetText adds at the end.
                myUnit = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")

                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False

            Case Else
        End Select

        'DataAreaの設定
        If Not strAreaText Is Nothing Then

            ' The resource format receives the minimum as argument 0 and the maximum as argument
            ' 1, each as text in the current unit.
            Dim strAreaFormat As String = Library.CResource.GetResource("Useful_ValueArea", "", "")
            Dim strMin As String
            Dim strMax As String

            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    strAreaText &= " " & String.Format(strAreaFormat, _
                        CStr(myMinMilli), CStr(myMaxMilli))

                Case CEnumDefine.UnitType.Inch
                    strAreaText &= " " & String.Format(strAreaFormat, _
                        CStr(myMinInch), CStr(myMaxInch))

                ' Zero parts are left out. For example, a minimum of 0 and 1/16 gives "1/16", a
                ' maximum of 1 and 15/16 gives "1 15/16", and a maximum of 2 and 0/16 gives "2 "
                ' with a trailing space.
                Case CEnumDefine.UnitType.InchFraction
                    strMin = ""
                    If (myMinInchFractionUp <> 0) Then
                        strMin = CType(myMinInchFractionUp, String) & " "
                    End If
                    If (myMinInchFractionDown <> 0) Then
                        strMin &= CType(myMinInchFractionDown, String) & "/16"
                    End If
                    strMax = ""
                    If (myMaxInchFractionUp <> 0) Then
                        strMax = CType(myMaxInchFractionUp, String) & " "
                    End If
                    If (myMaxInchFractionDown <> 0) Then
                        strMax = strMax & CType(myMaxInchFractionDown, String) & "/16"
                    End If

                    strAreaText &= " " & String.Format(strAreaFormat, _
                        CStr(strMin), CStr(strMax))

                Case Else
            End Select

        End If

    End Sub

    ''' <summary>
    ''' 中央μmをインチに変換して範囲を設定する。
    ''' </summary>
    ''' <param name="intMicroMeterMax">μmの最大値</param>
    ''' <param name="intMicroMeterMin">μmの最小値</param>
    ''' <param name="dblMaxInch">Inchの最大値</param>
    ''' <param name="dblMinInch">Inchの最小値</param>
    ''' <remarks></remarks>
    ''' <history>
    '''[3/21] 2007/3/21 初版
    ''' </history>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
        '丸める数値（小数点4位）
        Dim lnRound As Double = Math.Pow(10.0, 3)

        '中央μmの最大値をInchに変換して値を取得
        Dim dblTempMaxInch As Double
        ' The integer limits go back to inches here; the two lines below round the maximum down
        ' and the minimum up, so the inch range stays inside the millimetre range.
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTempMaxInch)
        '中央μmの最小値をInchに変換して値を取得
        Dim dblTempMinInch As Double
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTempMinInch)

        '丸める
        '変換後の値が規定値を超える場合、超えないように、桁を切り捨ててやる。
        dblMaxInch = System.Convert.ToDouble(New Decimal(Fix(dblTempMaxInch * lnRound) / lnRound))

        '丸める
        '変換後の値が規定値を超える場合、超えないように、桁を切り捨ててやる。
        If Fix(dblTempMinInch * lnRound / lnRound) = dblTempMinInch Then
            dblMinInch = System.Convert.ToDouble(New Decimal(dblTempMinInch))
        Else
            dblMinInch = System.Convert.ToDouble(New Decimal(Fix((dblTempMinInch * lnRound) + 1.0#) / lnRound))
        End If

    End Sub


    ''' <summary>
    ''' 中央μmをインチの分数表記に変換して各値を受け取る。
    ''' </summary>
    ''' <param name="intMicroMeterMax">μmの最大値</param>
    ''' <param name="intMicroMeterMin">μmの最小値</param>
    ''' <param name="intMaxInchFractionUp">最大InchのFractionの上段</param>
    ''' <param name="intMaxInchFractionDown">最大InchのFractionの下段</param>
    ''' <param name="intMinInchFractionUp">最小InchのFractionの上段</param>
    ''' <param name="intMinInchFractionDown">最小InchのFractionの下段</param>
    ''' <remarks></remarks>
    ''' <history>
    '''[3/21] 2007/3/21 初版
    ''' </history>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)
        '分数の分母の最大値
        Const LN_MAX_DOWN As Integer = 16
        ' Not used by this method; the rounding to sixteenths is left to FloatToFraction.
        Dim lnRound As Double = 1.0#

        '中央μmの最大値をInchに変換して値を取得
        Dim dblTempMaxInch As Double
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTempMaxInch)
        '中央μmの最小値をInchに変換して値を取得
        Dim dblTempMinInch As Double
        Library.CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTempMinInch)

        '変換後の最大値、最小値（インチ-分数）
        Library.CCalc.FloatToFraction(dblTempMaxInch, LN_MAX_DOWN, intMaxInchFractionUp, intMaxInchFractionDown)
        Library.CCalc.FloatToFraction(dblTempMinInch, LN_MAX_DOWN, intMinInchFractionUp, intMinInchFractionDown)

    End Sub

    ''' <summary>
    ''' Key handlers forward to the same change methods as the ValueChanged handlers, so both paths
    ''' raise the same DataChanged.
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

    ''' <summary>
    ''' Attached and detached only through AddHandlerProcess and RemoveHandlerProcess, not by a
    ''' Handles clause.
    ''' </summary>
    Private Sub numInch_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedInchValue()
    End Sub

    Private Sub numInchFraction_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Both fraction spinners share this handler, so a change in either part raises a single
        ' DataChanged.
        ChangedFractionInchValue()
    End Sub

    Private Sub numMetric_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ChangedMetricValue()
    End Sub

#End Region

#Region "WorkSubFunction"

    ''' <summary>
    ''' All three change methods only raise DataChanged with this control as sender; no value is
    ''' passed.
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
    ''' Removing a handler that is not attached has no effect, so the first SetData call is safe
    ''' before any AddHandlerProcess.
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub
    ''' <summary>
    ''' Each call adds one subscription per spinner. Keeping calls paired with RemoveHandlerProcess,
    ''' as SetData does, stops one change from raising several events.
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

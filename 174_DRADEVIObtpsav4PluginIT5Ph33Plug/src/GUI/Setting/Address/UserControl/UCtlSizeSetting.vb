' Provides an editor for one length that can be shown in millimetres, decimal inches, or whole
' inches plus sixteenths, while callers always pass the value in millimetres. InitControl must run
' first. It picks the unit mode and derives the allowed range from the numeric type and resource
' key. It then turns that range into inch and sixteenth limits, and configures, labels and shows
' only the boxes for that mode. SetData converts a millimetre string into CCalc's integer unit and
' writes it to the active box with change handlers detached. GetGUI reverses that path for
' GetData, GetValue and GetText, and edits to any box raise DataChanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.GUI.UserComponent

Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
Public Class UCtlSizeSetting
    '****************************************************************
    '****************************************************************
    '* パラメータ定義
    '****************************************************************
    Private myUnitType As UnitType
    ''' <summary>
    ''' Display name looked up from the resource key given to InitControl; GetText puts it before
    ''' the colon.
    ''' </summary>
    Private myItemName As String

    ''' <summary>
    ''' Range in millimetres chosen by InitControl; the inch and sixteenth limits are derived from
    ''' it, and GetGUI passes it to FromInchFraction in fraction mode.
    ''' </summary>
    Private myMaxMilli As Double
    Private myMinMilli As Double

    ''' <summary>
    ''' Decimal inch limits rounded inward to three places by GetRangeForInch, with the maximum
    ''' rounded down and the minimum rounded up; SetData clamps inch input to them.
    ''' </summary>
    Private myMaxInch As Double
    Private myMinInch As Double

    ''' <summary>
    ''' Fraction-mode limits split into a whole-inch part (Up) and a count of sixteenths (Down), as
    ''' the range text built in InitControl shows.
    ''' </summary>
    Private myMaxInchFractionUp As Integer
    Private myMaxInchFractionDown As Integer
    Private myMinInchFractionUp As Integer
    Private myMinInchFractionDown As Integer

    ''' <summary>
    ''' Unit text that GetText appends; in fraction mode it holds the plain inch unit while lblUnit
    ''' shows the fraction label.
    ''' </summary>
    Private myUnit As String

    '****************************************************************
    '* データ変更イベント
    '****************************************************************
    Public Event DataChanged(ByVal sender As Object)

    '****************************************************************
    '* コントロールプロパティ
    '****************************************************************
    Public Property UnitText() As String
        Get
            ' InitControl overwrites the label in every unit mode, so a value set here only lasts
            ' until the next InitControl, and it changes the unit GetText prints.
            Return lblUnit.Text
        End Get
        Set(ByVal value As String)
            lblUnit.Text = value
        End Set
    End Property

    '****************************************************************
    '* データの設定
    '****************************************************************
    Public Sub SetData(ByVal strMilli As String)

        '* パラメータチェック
        Dim intMilli As Integer
        ' Anything not numeric, or a number CCalc reports it cannot convert, becomes 0, so a bad
        ' string loads zero instead of failing; e.g. "abc" gives intMilli = 0.
        If IsNumeric(strMilli) Then
            If Not CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMilli) Then
                '* チェックエラーの場合は0[mm]
                intMilli = 0
            End If
        Else
            '* チェックエラーの場合は0[mm]
            intMilli = 0
        End If

        Dim intMaxMicroMeter As Integer
        Dim intMinMicroMeter As Integer

        Call RemoveHandlerProcess()

        '* コントロールに値を設定
        Select Case myUnitType
            ' The millimetre and fraction modes write the value unclamped; only the decimal-inch
            ' mode bounds it first.
            Case UnitType.Milli
                Call CFormUtility.ToMilliMeter(intMilli, numMetric)
            Case UnitType.Inch
                ' The rounded inch limits are turned back into CCalc's integer unit so they can be
                ' compared with intMilli, and the clamp uses the same slightly narrower range that
                ' numInch accepts.
                CCalc.InchToCentMicroMeter(myMaxInch, intMaxMicroMeter, False)
                CCalc.InchToCentMicroMeter(myMinInch, intMinMicroMeter, False)

                '* 範囲外なら、範囲内の値に
                If (intMilli < intMinMicroMeter) Then
                    intMilli = intMinMicroMeter
                ElseIf (intMilli > intMaxMicroMeter) Then
                    intMilli = intMaxMicroMeter
                End If

                Call CFormUtility.ToInch(intMilli, numInch)
            Case UnitType.FractionInch
                Call CFormUtility.ToInchFraction(intMilli, numInchFractionUp, numInchFractionDown)
        End Select

        ' Handlers are attached only after the value is written, so loading a value does not raise
        ' DataChanged. Handlers from an earlier call are removed first, so only one set stays attached.
        Call AddHandlerProcess()

    End Sub

    '****************************************************************
    '* ミリメートル単位の値を取得する
    '*
    '* @return  dblMiliMetre : [mm]小数点第一位まで 
    '****************************************************************
    Public Function GetGUI() As Double
        Dim dblMiliMetre As Double = 0.0
        ' If myUnitType matches none of the cases, iMicro keeps its default of 0 and that is what
        ' gets converted.
        Dim iMicro As Integer

        '*****************************************************************
        '* コンポーネントから値を取得
        '*****************************************************************

        Select Case myUnitType
            Case UnitType.Milli
                iMicro = CFormUtility.FromMilliMeter(numMetric)
            Case UnitType.Inch
                iMicro = CFormUtility.FromInch(numInch)
            Case UnitType.FractionInch
                ' Fraction mode also needs the sixteenth and millimetre limits, which
                ' FromInchFraction receives from the fields set in InitControl.
                iMicro = CFormUtility.FromInchFraction(numInchFractionUp, _
                        numInchFractionDown, myMaxInchFractionUp, _
                        myMaxInchFractionDown, myMinInchFractionUp, _
                        myMinInchFractionDown, myMaxMilli, myMinMilli)
        End Select

        ' All three modes meet here, and the integer value is converted once to millimetres, so
        ' callers never see inch units.
        Call CCalc.CentMicroMeterToMilliMeter(iMicro, dblMiliMetre)

        GetGUI = dblMiliMetre

    End Function

    '****************************************************************
    '* 変数に取得
    '****************************************************************
    Public Sub GetData(ByRef strMilli As String)

        ' Uses the Double's default ToString, so the decimal separator follows the current
        ' culture.
        strMilli = GetGUI().ToString()

    End Sub

    '****************************************************************
    '* 値文字列取得
    '****************************************************************
    Public Function CreateValueList(ByVal _Value As String) As String

        ' Returns its argument unchanged; GetValue passes its string through here.
        CreateValueList = _Value

    End Function

    '****************************************************************
    '* 値文字列取得
    '****************************************************************
    Public Function GetValue() As String

        ' Gives the same millimetre string as GetData, but returns it instead of writing a ByRef
        ' argument.
        GetValue = CreateValueList(GetGUI().ToString())
        Exit Function

    End Function

    '****************************************************************
    '* テキスト文字列取得
    '****************************************************************
    Public Function GetText() As String

        Select Case myUnitType
            Case UnitType.Milli
                ' The text is the item name, a colon, the box's displayed text and the unit label,
                ' with no space before the unit.
                Return myItemName & ":" & numMetric.ValueText & lblUnit.Text
            Case UnitType.Inch
                Return myItemName & ":" & numInch.ValueText & lblUnit.Text
            Case UnitType.FractionInch
                ' When the sixteenths box is zero, only the whole number and the inch unit are
                ' shown, without the fraction label. This branch also wins when both boxes are 0,
                ' giving "name:0" and the inch unit.
                If (numInchFractionDown.Value = 0) Then
                    Return myItemName & ":" & numInchFractionUp.ValueText & myUnit
                ElseIf (numInchFractionUp.Value = 0) Then
                    Return myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                Else
                    Return myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                End If
            Case Else
                ' A mode outside the three handled ones yields empty text.
                Return ""
        End Select

    End Function

    '****************************************************************
    '* コントロールの初期化
    '****************************************************************
    '* @param  objDefineItem : 項目定義
    '*         strResource   : リソースコード
    '*         enmUnitType   : 単位設定
    '*         strAreaText   : 範囲説明テキスト
    '*         enmNumeric    : 数値タイプ
    '****************************************************************
    Public Sub InitControl(ByVal objDefineItem As CDefineItem, ByVal strResource As String, _
                           ByVal enmUnitType As UnitType, ByRef strAreaText As String, ByVal enmNumericType As NumericType, Optional ByVal IsA4Device As Boolean = False)

        Dim intMaxMicroMeter As Integer
        Dim intMinMicroMeter As Integer

        ' Stored first; the range choice below reads enmUnitType directly, but every later step
        ' reads the field.
        myUnitType = enmUnitType

        Select Case enmNumericType

            ' Limits here depend on the resource key. Only the two paper feed keys set a maximum,
            ' and a non-fraction minimum is set only for them, so any other key leaves the limits
            ' at their previous values.
            Case NumericType.Inputmail

                If enmUnitType = UnitType.FractionInch Then
                    ' In fraction mode the minimum is 50.8 mm, whatever the key.
                    myMinMilli = 50.8
                Else
                    Select Case (strResource)

                        Case "PaperFeedDimensionX"
                            myMinMilli = 30
                        Case "PaperFeedDimensionY"
                            myMinMilli = 30
                    End Select
                End If

                Select Case (strResource)

                    Case "PaperFeedDimensionX"
                        ' The X maximum is 215.9 mm with IsA4Device and 297 mm otherwise; Y below
                        ' uses 355.6 and 432.
                        If IsA4Device = True Then
                            myMaxMilli = 215.9
                        Else
                            myMaxMilli = 297
                        End If
                    Case "PaperFeedDimensionY"
                        If IsA4Device = True Then
                            myMaxMilli = 355.6
                        Else
                            myMaxMilli = 432
                        End If
                End Select
               
            ' Here the limits depend only on the unit mode; fraction mode gets a higher minimum
            ' (1.587) than inch mode (0.025).
            Case NumericType.Original
                '* 範囲計算
                Select Case enmUnitType
                    Case UnitType.Milli
                        myMaxMilli = 50
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMaxMilli = 50.8
                        myMinMilli = 0.025
                    Case UnitType.FractionInch
                        myMaxMilli = 50.8
                        myMinMilli = 1.587

                End Select

            Case NumericType.FaxScanSize, NumericType.ScanSize

                ' Both scan types share a 30 mm maximum in every unit mode; only the minimum
                ' changes with the mode.
                myMaxMilli = 30.0
                Select Case enmUnitType
                    Case UnitType.Milli
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMinMilli = 0.025
                    Case UnitType.FractionInch
                        myMinMilli = 1.587
                End Select

            ' Same as Original except that the inch and fraction maximum is 49.9872 instead of
            ' 50.8.
            Case NumericType.SizeSetting

                Select Case enmUnitType
                    Case UnitType.Milli
                        myMaxMilli = 50.0
                        myMinMilli = 0.1
                    Case UnitType.Inch
                        myMaxMilli = 49.9872
                        myMinMilli = 0.025
                    Case UnitType.FractionInch
                        myMaxMilli = 49.9872
                        myMinMilli = 1.587
                End Select

        End Select

        '* 範囲をインチ単位に変更
        Call CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMaxMicroMeter)
        Call CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMinMicroMeter)
        ' Both helpers work from the integer forms of the millimetre limits, so the inch and
        ' sixteenth ranges stay tied to myMaxMilli and myMinMilli.
        Call GetRangeForInch(intMaxMicroMeter, intMinMicroMeter, _
                             myMaxInch, myMinInch)

        '* 範囲を分数に変更
        Call GetRangeForInchFraction(intMaxMicroMeter, intMinMicroMeter, _
                             myMaxInchFractionUp, myMaxInchFractionDown, _
                             myMinInchFractionUp, myMinInchFractionDown)

        '* 用紙サイズ
        With numMetric
            ' The millimetre box shows one decimal place and steps by 0.1.
            .Maximum = CDec(myMaxMilli)
            .Minimum = CDec(myMinMilli)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 1
            .Increment = CDec(0.1)
        End With

        '* インチサイズ
        With numInch
            ' Four decimal places and a 0.0001 step, while the limits themselves carry only three
            ' places.
            .Maximum = CDec(myMaxInch)
            .Minimum = CDec(myMinInch)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
            .Increment = CDec(0.0001)
        End With

        '* インチ分数
        With numInchFractionUp
            ' The whole-inch box takes integers between the whole parts of the limits, and the
            ' sixteenths box takes 0 to 15 on its own. The boxes alone therefore do not enforce
            ' the combined fraction limits; GetGUI passes those to FromInchFraction.
            .Maximum = CDec(myMaxInchFractionUp)
            .Minimum = CDec(myMinInchFractionUp)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1
        End With
        With numInchFractionDown
            .Maximum = CDec(15) '上位が0のときの16と合わせる
            .Minimum = CDec(0)
            .Top = numInchFractionUp.Top
            ' Placed on the same row, 4 pixels right of the whole-inch box.
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        myItemName = CResource.GetResource(strResource, "", "")

        ' Only the boxes of the chosen mode are visible, matching the box that SetData, GetGUI and
        ' GetText use.
        Select Case myUnitType
            Case UnitType.Milli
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
            Case UnitType.FractionInch
                lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                ' In fraction mode the label and myUnit differ, which GetText relies on to print
                ' the fraction label and then the inch unit.
                myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False
        End Select

        ' A Nothing argument means no range text is wanted. Otherwise a space and the formatted
        ' range, minimum first, are appended and returned through the ByRef string.
        If Not strAreaText Is Nothing Then

            Dim strAreaSource As String = CResource.GetResource("Useful_ValueArea", "", "")

            Select Case myUnitType

                Case UnitType.Milli
                    strAreaText &= " " & String.Format( _
                        strAreaSource, CStr(myMinMilli), CStr(myMaxMilli))
                Case UnitType.Inch
                    strAreaText &= " " & String.Format( _
                        strAreaSource, CStr(myMinInch), CStr(myMaxInch))
                Case UnitType.FractionInch

                    Dim strMaxFraction As String = ""
                    Dim strMinFraction As String = ""

                    ' Zero parts are left out; e.g. Up 0 and Down 1 give "1/16", Up 1 and Down 15
                    ' give "1 15/16", and both zero give an empty string.
                    If (myMinInchFractionUp <> 0) Then
                        strMinFraction = myMinInchFractionUp & " "
                    End If
                    If (myMinInchFractionDown <> 0) Then
                        strMinFraction &= myMinInchFractionDown & "/16"
                    End If
                    If myMaxInchFractionUp <> 0 Then
                        strMaxFraction = myMaxInchFractionUp & " "
                    End If
                    If myMaxInchFractionDown <> 0 Then
                        strMaxFraction &= myMaxInchFractionDown & "/16"
                    End If

                    strAreaText &= " " & String.Format( _
                        strAreaSource, strMinFraction, strMaxFraction)

            End Select
        End If


    End Sub

    '****************************************************************
    '* インチ単位の範囲を取得
    '****************************************************************
    '* @param  intMicroMeterMax : 最大値[mm]
    '*         intMicroMeterMin : 最小値[mm]
    '*         dblMaxInch       : 最大値[inch]
    '*         dblMinInch       : 最小値[inch]
    '****************************************************************
    Private Sub GetRangeForInch( _
        ByVal intMicroMeterMax As Integer, _
        ByVal intMicroMeterMin As Integer, _
        ByRef dblMaxInch As Double, _
        ByRef dblMinInch As Double _
            )

        ' A factor of 1000 lets Fix work at three decimal places.
        Dim dblPlus As Double = 10 ^ 3
        Dim dblInchMax As Double
        Call CCalc.CentMicroMeterToInch(intMicroMeterMax, dblInchMax)
        Dim dblInchMin As Double
        Call CCalc.CentMicroMeterToInch(intMicroMeterMin, dblInchMin)

        ' The maximum is truncated; e.g. 1.9685 gives Fix(1968.5) = 1968, so 1.968, and the inch
        ' maximum does not pass the converted millimetre one.
        dblMaxInch = CDec(Fix(dblInchMax * dblPlus) / dblPlus) '切り捨て

        ' A minimum already exact at three places is kept; otherwise it is rounded up. E.g. 0.0625
        ' truncates to 0.062, which differs, so Fix(62.5 + 1) = 63 gives 0.063.
        If Fix(dblInchMin * dblPlus) / dblPlus = dblInchMin Then '切り捨てた値と比較
            dblMinInch = CDec(dblInchMin)
        Else
            dblMinInch = CDec(Fix(dblInchMin * dblPlus + 1) / dblPlus) '切り上げ
        End If


    End Sub

    '****************************************************************
    '* インチ分数単位の範囲を取得
    '****************************************************************
    '* @param  intMicroMeterMax    : 最大値[mm]
    '*         intMicroMeterMin    : 最小値[mm]
    '*         intMaxInchFractionUp  : "最大値インチ分数_分子
    '*         intMaxInchFractionDown: "最大値インチ分数_分母
    '*         intMinInchFractionUp  : "最小値インチ分数_分子
    '*         intMinInchFractionDown: "最小値インチ分数_分母
    '****************************************************************
    Private Sub GetRangeForInchFraction( _
        ByVal intMicroMeterMax As Integer, _
        ByVal intMicroMeterMin As Integer, _
        ByRef intMaxInchFractionUp As Integer, _
        ByRef intMaxInchFractionDown As Integer, _
        ByRef intMinInchFractionUp As Integer, _
        ByRef intMinInchFractionDown As Integer _
    )

        Dim dblInchMax As Double
        Call CCalc.CentMicroMeterToInch(intMicroMeterMax, dblInchMax)
        Dim dblInchMin As Double
        Call CCalc.CentMicroMeterToInch(intMicroMeterMin, dblInchMin)

        ' Both limits are converted with a denominator of 16; the results set the fraction boxes'
        ' ranges and the range text.
        Call CCalc.FloatToFraction(dblInchMax, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        Call CCalc.FloatToFraction(dblInchMin, 16, intMinInchFractionUp, intMinInchFractionDown)

    End Sub

    '****************************************************************
    '* KeyUpイベント(数値変更)
    '****************************************************************
    Private Sub numInch_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Typed keys go to the same routine as the inch box's ValueChanged handler.
        Call ChangedInchValue()
    End Sub
    ''' <summary>
    ''' One routine serves both fraction boxes.
    ''' </summary>
    Private Sub numInchFraction_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call ChangedFractionInchValue()
    End Sub
    Private Sub numMetric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        Call ChangedMetricValue()
    End Sub

    '****************************************************************
    '* Inchボックス値変更
    '****************************************************************
    '* @param  sender : イベントソース
    '*         e      : イベントハンドラ
    '****************************************************************
    Private Sub numInch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Attached and detached by the handler routines below, so it raises DataChanged only while
        ' AddHandlerProcess's attachment is in place.
        Call ChangedInchValue()
    End Sub

    '****************************************************************
    '* InchFractionボックス値変更
    '****************************************************************
    '* @param  sender : イベントソース
    '*         e      : イベントハンドラ
    '****************************************************************
    Private Sub numInchFraction_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ChangedFractionInchValue()
    End Sub

    '****************************************************************
    '* Metricフィールド―
    '****************************************************************
    '* @param  sender : イベントソース
    '*         e      : イベントハンドラ
    '****************************************************************
    Private Sub numMetric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ChangedMetricValue()
    End Sub

    '****************************************************************
    '* 値変更処理(Inch)
    '****************************************************************
    Private Sub ChangedInchValue()
        ' The event carries no value, so a listener reads it back through GetGUI, GetData or
        ' GetValue.
        RaiseEvent DataChanged(Me)
    End Sub

    '****************************************************************
    '* 値変更処理(InchFraction)
    '****************************************************************
    Private Sub ChangedFractionInchValue()
        RaiseEvent DataChanged(Me)
    End Sub

    '****************************************************************
    '* 値変更処理(Metric)
    '****************************************************************
    Private Sub ChangedMetricValue()
        RaiseEvent DataChanged(Me)
    End Sub

    '****************************************************************
    '* 入力チェック処理削除
    '****************************************************************
    Private Sub RemoveHandlerProcess()
        ' Each RemoveHandler undoes one AddHandler in AddHandlerProcess, and removing a delegate
        ' that is not attached does nothing.
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

    '****************************************************************
    '* 入力チェック処理追加
    '****************************************************************
    Private Sub AddHandlerProcess()
        ' Both fraction boxes share one handler, so a change to either one raises DataChanged.
        AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

End Class
End Namespace

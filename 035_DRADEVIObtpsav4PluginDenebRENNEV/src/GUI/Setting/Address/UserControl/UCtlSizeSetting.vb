' Implements a size-entry control that accepts a length in millimetres, inches or
' whole-plus-sixteenths inches, and always reports it back in millimetres. InitControl must run
' first: it picks the unit mode, sets millimetre limits from the numeric type and resource name,
' and derives the inch and fraction limits from them. It then sets each box's bounds, shows only
' the boxes for the chosen mode, and appends the allowed range to the caller's title text. SetData
' and GetGUI move values through the integer unit that CCalc converts to and from, choosing the
' box by myUnitType. DataChanged is raised from the boxes' ValueChanged handlers, but those
' handlers are attached only by SetData.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Define.Objects.Defines.Parameter

Namespace GUI.Setting.Address.UserControl
    ''' <summary>
    ''' Each instance works in one unit mode, fixed by the last InitControl call; boxes for the
    ''' other modes are hidden but keep their own values.
    ''' </summary>
    Public Class UCtlSizeSetting
        Inherits System.Windows.Forms.UserControl

#Region "定数／ローカル変数"
        ' 内部変数(数値ボックス)のデータ制約
        Private myUnitType As CEnumDefine.UnitType     ' 単位
        Private myItemName As String                   ' Item Name
        ''' <summary>
        ''' myMaxMilli and myMinMilli are the source limits; the inch and fraction limits below are
        ''' all derived from them in InitControl. Branches of InitControl that assign neither field
        ''' leave the values from any earlier call, or 0 on a fresh control.
        ''' </summary>
        Private myMaxMilli As Double                   ' 上限値（mm）
        Private myMinMilli As Double                   ' 下限値（mm）
        Private myMaxInch As Double                    ' 上限値（inch）
        Private myMinInch As Double                    ' 下限値（inch）
        ''' <summary>
        ''' Each fraction limit is a pair: the Up field holds whole inches and the Down field holds
        ''' sixteenths, as returned by CCalc.FloatToFraction with denominator 16.
        ''' </summary>
        Private myMaxInchFractionUp As Integer         ' 上限値（inch:Fraction）
        Private myMaxInchFractionDown As Integer       ' 上限値（inch:Fraction）
        Private myMinInchFractionUp As Integer         ' 下限値（inch:Fraction）
        Private myMinInchFractionDown As Integer       ' 下限値（inch:Fraction）
        ''' <summary>
        ''' In Metric and Inch modes this equals the label text; in InchFraction mode the label
        ''' holds the fraction caption, while this holds the inch unit text that GetText appends.
        ''' </summary>
        Private myUnit As String                       ' 単位文字列
#End Region

#Region "デリゲート"
        ''' <summary>データ変更デリゲート</summary>
        ''' <param name="sender">呼び出し元オブジェクト</param>
        Public Delegate Sub DataChangedEventHandler(ByVal sender As Object)

        ''' <summary>データ変更イベント</summary>
        Public Event DataChanged As DataChangedEventHandler
#End Region

#Region "プロパティ"
        ''' <summary>単位文字列</summary>
        Public Property UnitText() As String
            Get
                Return lblUnit.Text
            End Get
            Set(ByVal Value As String)
                ' Setting this changes only the label, not myUnit, so in InchFraction mode GetText
                ' still ends with the unit text chosen by InitControl.
                lblUnit.Text = Value
            End Set
        End Property
#End Region

#Region "メソッド"
        ''' <summary>文字列を数値コントロールに反映する</summary>
        ''' <param name="strMilli">数値文字列(mm)</param>
        Public Sub SetData(ByVal strMilli As String)

            ' Handlers are detached so that loading a value does not raise DataChanged; the
            ' matching AddHandlerProcess at the end also attaches them for the first time, and the
            ' remove-then-add pairing keeps each box at one subscription across repeated calls.
            RemoveHandlerProcess()

            '-----------------------------------------
            ' 4/100mmへの変換
            '-----------------------------------------
            ' 数値チェック
            Dim intMicroMeter As Integer
            ' Non-numeric text and a failed conversion both fall back to 0, so SetData never
            ' throws on bad input and simply loads zero.
            If IsNumeric(strMilli) = True Then
                ' mm->4/100mm変換
                If CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeter) = False Then
                    ' 変換失敗
                    intMicroMeter = 0
                End If
            Else
                ' 数値にキャスト不可能
                intMicroMeter = 0
            End If

            '-----------------------------------------
            ' セット
            '-----------------------------------------
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    ' Metric設定
                    Dim intTmpMetric As Integer
                    intTmpMetric = intMicroMeter
                    CFormUtility.ToMilliMeter(intTmpMetric, numMetric)

                Case CEnumDefine.UnitType.Inch
                    ' Inch変換
                    Dim intInchMax As Integer
                    Dim intInchMin As Integer

                    ' Only the Inch mode clamps here: the inch limits are converted back to
                    ' integer units and the value is pulled into that range before being shown,
                    ' because numInch's bounds are the truncated inch limits, not the millimetre
                    ' ones.
                    CCalc.InchToCentMicroMeter(myMaxInch, intInchMax, False)
                    CCalc.InchToCentMicroMeter(myMinInch, intInchMin, False)

                    ' 範囲に丸める
                    If intMicroMeter < intInchMin Then
                        intMicroMeter = intInchMin
                    ElseIf intInchMax < intMicroMeter Then
                        intMicroMeter = intInchMax
                    End If

                    ' Inch設定
                    Dim intTmpInch As Integer
                    intTmpInch = intMicroMeter
                    CFormUtility.ToInch(intTmpInch, numInch)

                Case CEnumDefine.UnitType.InchFraction
                    ' InchFraction設定
                    Dim intTmpInchFraction As Integer
                    intTmpInchFraction = intMicroMeter
                    CFormUtility.ToInchFraction(intTmpInchFraction, numInchFractionUp, numInchFractionDown)
            End Select

            ' Handlerの再設定
            AddHandlerProcess()

        End Sub

        ''' <summary>GUIから数値を取得する</summary>
        ''' <returns>数値(mm)</returns>
        Public Function GetGUI() As Double

            '-----------------------------------------
            ' 交換先初期化
            '-----------------------------------------
            Dim intMicroMeter As Integer
            Dim dblMilli As Double
            ' If myUnitType matches none of the cases, intMicroMeter keeps its default of 0 and
            ' that is what gets converted.
            dblMilli = 0

            '-----------------------------------------
            ' GetData
            '-----------------------------------------
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    ' Metric設定
                    intMicroMeter = CFormUtility.FromMilliMeter(numMetric)

                Case CEnumDefine.UnitType.Inch
                    ' Inch設定
                    intMicroMeter = CFormUtility.FromInch(numInch)

                ' The fraction read also receives the fraction and millimetre limits computed by
                ' InitControl, so those must be set before this is called.
                Case CEnumDefine.UnitType.InchFraction
                    ' InchFraction設定
                    intMicroMeter = CFormUtility.FromInchFraction(numInchFractionUp, numInchFractionDown, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, myMaxMilli, myMinMilli)

            End Select

            ' 4/100mm -> mm
            CCalc.CentMicroMeterToMilliMeter(intMicroMeter, dblMilli)
            ' The millimetre result is a Double; GetData and GetValue both format it with
            ' ToString, so their strings use the current culture's number format.
            GetGUI = dblMilli

        End Function

        ''' <summary>数値コントロールから文字列を取得する</summary>
        ''' <param name="strMilli">数値文字列(mm)</param>
        Public Sub GetData(ByRef strMilli As String)

            '-----------------------------------------
            ' GetData
            '-----------------------------------------
            strMilli = GetGUI.ToString()

        End Sub

        ''' <summary>リソース用文字列(_n)作成</summary>
        ''' <param name="_Value">数値文字列(mm単位)</param>
        ''' <returns>リソース用文字列(_n)</returns>
        Public Function CreateValueList(ByVal _Value As String) As String
            ' 基本的には呼び元の処理で問題ない
            Return _Value
        End Function

        ''' <summary>
        ''' CreateValueList returns its argument unchanged, so this yields the same string as
        ''' GetData.
        ''' </summary>
        Public Function GetValue() As String
            Return CreateValueList(GetGUI.ToString)
        End Function

        ''' <summary>Key参照用文字列 &lt;項目名&gt;:&lt;文字列&gt; 作成(_n)</summary>
        ''' <returns>リソース用文字列(_n)</returns>
        Public Function GetText() As String

            ' 単位によって処理を分岐
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    ' 単位変換を行わない
                    GetText = myItemName & ":" & numMetric.ValueText & lblUnit.Text

                Case CEnumDefine.UnitType.Inch
                    ' 単位変換を行わない
                    GetText = myItemName & ":" & numInch.ValueText & lblUnit.Text

                ' In fraction mode the text depends on which parts are zero: with Up 2 and Down 0
                ' it is "Name:2" plus the inch unit; with Up 0 and Down 5 it is "Name:5" plus the
                ' fraction label and inch unit; with Up 2 and Down 5 it is "Name:2 5" plus both.
                ' When both are zero the first branch gives "Name:0" plus the inch unit.
                Case CEnumDefine.UnitType.InchFraction
                    ' 単位変換を行わない
                    If numInchFractionDown.Value = 0 Then
                        GetText = myItemName & ":" & numInchFractionUp.ValueText & myUnit
                    ElseIf numInchFractionUp.Value = 0 Then
                        GetText = myItemName & ":" & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                    Else
                        GetText = myItemName & ":" & numInchFractionUp.ValueText & " " & numInchFractionDown.ValueText & lblUnit.Text & myUnit
                    End If

                ' Any other unit type gives an empty string rather than a partial key.
                Case Else
                    GetText = ""

            End Select

        End Function

        ''' <summary>コントロールの初期設定</summary>
        ''' <param name="objDefineItem">Itemリソース</param>
        ''' <param name="strResource">タイトルリソース</param>
        ''' <param name="enmUnitType">単位のタイプ</param>
        ''' <param name="strAreaText">タイトル</param>
        ''' <param name="enmNumericType">数値制約を行うタイプの指定</param>
        Public Sub InitControl( _
                    ByVal objDefineItem As CDefineItem, _
                    ByVal strResource As String, _
                    ByVal enmUnitType As CEnumDefine.UnitType, _
                    ByRef strAreaText As String, _
                    ByVal enmNumericType As CEnumDefine.NumericType, _
                    Optional ByVal IsA4Device As Boolean = False _
                )

            ' 内部変数
            Dim intTmpMicroMeterMax As Integer
            Dim intTmpMicroMeterMin As Integer

            ' 単位の格納
            myUnitType = enmUnitType

            '-----------------------------
            ' 各単位に応じた制約設定を行う
            '-----------------------------
            Select Case enmNumericType
                ' For feed dimensions, the fraction mode has a minimum of 50.8 mm, exactly 2
                ' inches. Other modes get 30 mm, but only for the X and Y resource names. Any
                ' other name leaves both limits unchanged from before.
                Case CEnumDefine.NumericType.PaperFeedDimension
                    ' 定型給紙の時
                    Select Case enmUnitType
                        Case CEnumDefine.UnitType.InchFraction
                            ' 下限値
                            myMinMilli = 50.8

                        Case Else
                            Select Case strResource
                                Case "PaperFeedDimensionX"
                                    ' 下限値
                                    myMinMilli = 30

                                Case "PaperFeedDimensionY"
                                    ' 下限値
                                    myMinMilli = 30

                            End Select

                    End Select

                    ' The maximum depends on the device flag: X is 215.9 or 297 mm and Y is 355.6
                    ' or 432 mm. Here too, only these two resource names set a value.
                    Select Case strResource
                        Case "PaperFeedDimensionX"
                            ' 上限値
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

                ' Minimums differ by mode: 0.1 mm for metric entry, 0.025 mm for decimal inches,
                ' and 1.587 mm for fractions, which is just under 1/16 inch (25.4 / 16 = 1.5875).
                Case CEnumDefine.NumericType.TrayPaperSize
                    ' 用紙サイズの時
                    Select Case enmUnitType
                        Case CEnumDefine.UnitType.Metric
                            ' 上限値
                            myMaxMilli = 50
                            ' 下限値
                            myMinMilli = 0.1

                        Case CEnumDefine.UnitType.Inch
                            ' 上限値
                            myMaxMilli = 50.8
                            ' 下限値
                            myMinMilli = 0.025

                        Case CEnumDefine.UnitType.InchFraction
                            ' 上限値
                            myMaxMilli = 50.8
                            ' 下限値
                            myMinMilli = 1.587

                    End Select

                ' Free entry shares the 30 mm maximum across all modes; only the minimum varies by
                ' mode.
                Case CEnumDefine.NumericType.Free
                    ' 自由入力
                    ' 上限値
                    myMaxMilli = 30
                    Select Case enmUnitType
                        Case CEnumDefine.UnitType.Metric
                            ' 下限値
                            myMinMilli = 0.1

                        Case CEnumDefine.UnitType.Inch
                            ' 下限値
                            myMinMilli = 0.025

                        Case CEnumDefine.UnitType.InchFraction
                            ' 下限値
                            myMinMilli = 1.587

                    End Select

                ' The inch modes use 49.9872 mm rather than 50 mm as the maximum.
                Case CEnumDefine.NumericType.Combination
                    ' コンビネーション
                    Select Case enmUnitType
                        Case CEnumDefine.UnitType.Metric
                            ' 上限値
                            myMaxMilli = 50
                            ' 下限値
                            myMinMilli = 0.1

                        Case CEnumDefine.UnitType.Inch
                            ' 上限値
                            myMaxMilli = 49.9872
                            ' 下限値
                            myMinMilli = 0.025

                        Case CEnumDefine.UnitType.InchFraction
                            ' 上限値
                            myMaxMilli = 49.9872
                            ' 下限値
                            myMinMilli = 1.587

                    End Select

            End Select

            ' 類似単位系の値を取得
            CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intTmpMicroMeterMax)
            ' Both limits go through the integer unit before the inch and fraction ranges are
            ' derived. This makes those ranges reflect what SetData and GetGUI can represent, not
            ' the raw millimetre figures.
            CCalc.MilliMeterToCentMicroMeter(myMinMilli, intTmpMicroMeterMin)

            ' 上限と下限を求める
            Call GetRangeForInch(intTmpMicroMeterMax, intTmpMicroMeterMin, myMaxInch, myMinInch)
            ' The inch and fraction limits are computed even in Metric mode. They are cheap to
            ' derive, and the fields stay consistent if code reads them later.
            Call GetRangeForInchFraction(intTmpMicroMeterMax, intTmpMicroMeterMin, myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown)

            ' The metric box steps in 0.1 mm with one decimal, while its bounds take the
            ' millimetre limits as given.
            With numMetric
                .Maximum = myMaxMilli
                .Minimum = myMinMilli
                .Top = 0
                .Left = 0
                .DecimalPlaces = 1
                .Increment = 0.1
            End With

            ' The inch box shows four decimals, but its bounds have at most three, as produced by
            ' GetRangeForInch.
            With numInch
                .Maximum = myMaxInch
                .Minimum = myMinInch
                .Top = 0
                .Left = 0
                .DecimalPlaces = 4
                .Increment = 0.0001
            End With

            With numInchFractionUp
                .Maximum = myMaxInchFractionUp
                .Minimum = myMinInchFractionUp
                .Top = 0
                .Left = 0
                .DecimalPlaces = 0
                .Increment = 1
            End With

            ' The sixteenths box is bounded to 0–15 and is placed 4 pixels to the right of the
            ' whole-inch box, on the same row. It gets no Increment of its own.
            With numInchFractionDown
                .Maximum = 15
                .Minimum = 0
                .Top = numInchFractionUp.Top
                .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
                .DecimalPlaces = 0
            End With

            '--------------------------------------
            ' タイトルその他の設定
            '--------------------------------------
            ' Itemの取得
            myItemName = CResource.GetResource(strResource, "", "")

            ' Exactly one input mode is made visible. The unit label and myUnit are also set here,
            ' and both must be in place before GetText is used.
            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    ' 補助タイトルの設定
                    lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                    myUnit = lblUnit.Text
                    numMetric.Visible = True
                    numInch.Visible = False
                    numInchFractionUp.Visible = False
                    numInchFractionDown.Visible = False

                Case CEnumDefine.UnitType.Inch
                    ' 補助タイトルの設定
                    lblUnit.Text = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                    myUnit = lblUnit.Text
                    numInch.Visible = True
                    numMetric.Visible = False
                    numInchFractionUp.Visible = False
                    numInchFractionDown.Visible = False

                Case CEnumDefine.UnitType.InchFraction
                    ' 補助タイトルの設定
                    lblUnit.Text = CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                    ' In fraction mode, myUnit is loaded from the inch resource, not the fraction
                    ' one, so the two texts can differ.
                    myUnit = CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                    numInchFractionUp.Visible = True
                    numInchFractionDown.Visible = True
                    numInch.Visible = False
                    numMetric.Visible = False

            End Select

            '--------------------------------------
            ' 基本タイトルの設定
            '--------------------------------------
            Dim strResouce As String
            Dim strMinValue As String
            Dim strMaxValue As String
            ' A Nothing title skips only the range text. Limits, bounds, labels and visibility
            ' have already been applied above.
            If strAreaText Is Nothing Then
                Exit Sub
            End If
            ' Item取得
            strResouce = CResource.GetResource("Useful_ValueArea", "", "")

            Select Case myUnitType
                Case CEnumDefine.UnitType.Metric
                    strAreaText = strAreaText & " " & _
                                String.Format(strResouce, CStr(myMinMilli), CStr(myMaxMilli))

                Case CEnumDefine.UnitType.Inch
                    strAreaText = strAreaText & " " & _
                                String.Format(strResouce, CStr(myMinInch), CStr(myMaxInch))

                ' Zero parts are omitted. Up 1 and Down 8 give "1 8/16", Up 0 and Down 3 give
                ' "3/16", and Up 2 and Down 0 give "2 " with a trailing space. A limit whose parts
                ' are both zero becomes an empty string.
                Case CEnumDefine.UnitType.InchFraction

                    ' 分数単位の時は特別な扱い

                    strMinValue = ""
                    If myMinInchFractionUp <> 0 Then strMinValue = CStr(myMinInchFractionUp) & " "
                    If myMinInchFractionDown <> 0 Then strMinValue = strMinValue & CStr(myMinInchFractionDown) & "/16"

                    strMaxValue = ""
                    If myMaxInchFractionUp <> 0 Then strMaxValue = CStr(myMaxInchFractionUp) & " "
                    If myMaxInchFractionDown <> 0 Then strMaxValue = strMaxValue & CStr(myMaxInchFractionDown) & "/16"

                    strAreaText = strAreaText & " " & _
                                String.Format(strResouce, strMinValue, strMaxValue)

            End Select

        End Sub
#End Region

#Region "private"
        ''' <summary>与えられた範囲の下で、Inchで表せる最大値、最小値を求める</summary>
        ''' <param name="intMicroMeterMax">範囲の上限値</param>
        ''' <param name="intMicroMeterMin">範囲の下限値</param>
        ''' <param name="dblMaxInch">１を超える最大のInchの値</param>
        ''' <param name="dblMinInch">０を超える最小のInchの値</param>
        ''' <remarks>対象桁の少数以下を切り捨てる 例) 0.12345 -> 0.123</remarks>
        Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef dblMaxInch As Double, ByRef dblMinInch As Double)
            '--------------------
            ' 値の初期化
            '--------------------
            Dim dblMaxInchTemp As Double
            Dim dblMinInchTemp As Double
            Const MAX_DIGIT As Double = 3.0
            ' oneDiviser is 1000, so both limits are handled at three decimal places.
            Dim oneDiviser As Double = 10 ^ MAX_DIGIT

            ' The maximum is truncated toward zero at three decimals, so it never exceeds the true
            ' limit; for example, 11.69291 becomes 11.692. Passing the result through Decimal
            ' rounds it to 15 significant digits, which drops binary residue before it becomes a
            ' box bound.
            CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMaxInchTemp)
            CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMinInchTemp)

            '--------------------
            ' 最大値(floor)の算出
            '--------------------
            dblMaxInch = CDbl(CDec(Fix(dblMaxInchTemp * oneDiviser) / oneDiviser))

            '--------------------
            ' 最小値(ceiling)の算出
            '--------------------
            If Fix(dblMinInchTemp * oneDiviser / oneDiviser) = dblMinInchTemp Then
                ' The test compares the value with its own whole-inch part, so a minimum is kept
                ' unchanged only when it is a whole number of inches. Otherwise the Else branch
                ' truncates it at three decimals and adds 0.001. For example, 1.1811 becomes
                ' 1.182, which stays at or above the true limit.
                dblMinInch = CDbl(CDec(dblMinInchTemp))
            Else
                ' 少数点第四位以下が指定されていれば, 切り上げる
                dblMinInch = CDbl(CDec(Fix(dblMinInchTemp * oneDiviser + 1) / oneDiviser))
            End If

        End Sub

        ''' <summary>与えられた範囲の下で、InchFractionで表せる最大値、最小値を求める</summary>
        ''' <param name="intMicroMeterMax">範囲の上限値</param>
        ''' <param name="intMicroMeterMin">範囲の下限値</param>
        ''' <param name="intMaxInchFractionUp">１を超える最大のInchの上位Fraction値</param>
        ''' <param name="intMaxInchFractionDown">１を超える最大のInchの下位Fraction値</param>
        ''' <param name="intMinInchFractionUp">０を超える最小のInchの上位Fraction値</param>
        ''' <param name="intMinInchFractionDown">０を超える最小のInchの下位Fraction値</param>
        Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)
            '--------------------
            ' 値の初期化
            '--------------------
            Dim dblMaxInch As Double
            Dim dblMinInch As Double

            ' Both limits become inches and are then split into whole inches and sixteenths. How
            ' values between sixteenths are rounded is decided by CCalc.FloatToFraction.
            CCalc.CentMicroMeterToInch(intMicroMeterMax, dblMaxInch)
            CCalc.CentMicroMeterToInch(intMicroMeterMin, dblMinInch)

            Call CCalc.FloatToFraction(dblMaxInch, 16, intMaxInchFractionUp, intMaxInchFractionDown)
            Call CCalc.FloatToFraction(dblMinInch, 16, intMinInchFractionUp, intMinInchFractionDown)
        End Sub
#End Region

#Region "Contorol_Event"
        ''' <summary>
        ''' The KeyUp handlers route into the same notification methods as ValueChanged, so typing
        ''' and value changes both end in one DataChanged raise.
        ''' </summary>
        Private Sub numInch_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            Call ChangedInchValue()
        End Sub

        Private Sub numInchFraction_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            Call ChangedFractionInchValue()
        End Sub

        Private Sub numMetric_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs)
            Call ChangedMetricValue()
        End Sub

        ''' <summary>
        ''' This handler is attached only by AddHandlerProcess. Before the first SetData call,
        ''' changes to the box raise no DataChanged from this path.
        ''' </summary>
        Private Sub numInch_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Call ChangedInchValue()
        End Sub

        ''' <summary>
        ''' The whole-inch and sixteenths boxes share this handler, so a change to either one raises
        ''' DataChanged once.
        ''' </summary>
        Private Sub numInchFraction_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Call ChangedFractionInchValue()
        End Sub

        Private Sub numMetric_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Call ChangedMetricValue()
        End Sub
#End Region

#Region "Contorol_Method"
        ''' <summary>
        ''' Subscribers receive only the control itself and must call GetGUI or GetData to read the
        ''' new value.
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
        ''' Each RemoveHandler here must be paired with the AddHandler in AddHandlerProcess.
        ''' Removing a handler that was never attached is harmless, which lets SetData call this
        ''' before any handler exists.
        ''' </summary>
        Private Sub RemoveHandlerProcess()
            RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
            RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
            RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
            RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
        End Sub

        ''' <summary>
        ''' Attaches each handler once. This is only called after RemoveHandlerProcess, which keeps
        ''' a second attachment from making DataChanged fire twice per change.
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

' Provides a user control that edits one length setting in one of three units: millimetres,
' decimal inches, or whole inches plus sixteenths. It shows only the box or boxes for the chosen
' unit. InitControl must run first. It stores the unit type, picks millimetre limits from the
' numeric type and resource key, derives the inch and sixteenth limits through the integer unit of
' CCalc, configures the boxes and appends the valid range to the caller's text. SetData and GetGUI
' both pass through that same integer unit: SetData turns a millimetre string into the visible
' boxes, and GetGUI turns the boxes back into millimetres. SetData detaches the ValueChanged
' handlers while it writes, so its own writes do not raise DataChanged through them.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Define.Objects
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace GUI.Setting.Address.UserControl
''' <summary>
''' The limit fields hold the same range in three forms: millimetres, decimal inches, and whole
''' inches plus sixteenths. InitControl fills them all, and SetData, GetGUI and GetText read them
''' later.
''' </summary>
Public Class UCtlSizeSetting

#Region " Definition Section "

#Region " Event "

	''' <summary>
	''' Carries only the control as sender, with no value attached, so listeners read the new value
	''' with GetGUI, GetData or GetValue.
	''' </summary>
	Public Event DataChanged(ByVal sender As Object)

#End Region

#End Region


#Region " Attribute Section "

#Region " data "

	''' <summary>
	''' 単位種別を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myUnitType As UnitType

	''' <summary>
	''' データ項目名を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myItemName As String

	''' <summary>
	''' 設定値の上限（Milli）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMaxMilli As Double

	''' <summary>
	''' 設定値の下限（Milli）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMinMilli As Double

	''' <summary>
	''' 設定値の上限（Inch）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMaxInch As Double

	''' <summary>
	''' 設定値の下限（Inch）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMinInch As Double

	''' <summary>
	''' 設定値の上限（InchFractionUp）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMaxInchFractionUp As Integer

	''' <summary>
	''' 設定値の上限（InchFractionDown）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMaxInchFractionDown As Integer

	''' <summary>
	''' 設定値の下限（InchFractionUp）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMinInchFractionUp As Integer

	''' <summary>
	''' 設定値の下限（InchFractionDown）を表します。
	''' </summary>
	''' <remarks></remarks>
	Private myMinInchFractionDown As Integer

    ''' <summary>
    ''' 単位を表します。
    ''' </summary>
    ''' <remarks></remarks>
    Private myUnit As String

#End Region

#End Region


#Region " Constructor Section "
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub
#End Region


#Region " Method Section "

#Region " Event Procedure "

    ''' <summary>
    ''' Key releases and value changes in each box go to the same per-unit method, so both paths
    ''' raise DataChanged in the same way.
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

    ''' <summary>
    ''' All three Changed methods raise the same event, so a listener cannot tell which box changed.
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

#Region "AddHandlerProcess"

    ''' <summary>
    ''' Detaches the handlers so that the programmatic writes in SetData do not raise DataChanged;
    ''' removing a handler that is not attached has no effect.
    ''' </summary>
    Private Sub RemoveHandlerProcess()
        RemoveHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        RemoveHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        ' Both fraction boxes share one handler, so a change to either the whole part or the
        ' sixteenths raises DataChanged.
        RemoveHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        RemoveHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged


    End Sub

    ''' <summary>
    ''' Must be paired with RemoveHandlerProcess. Calling it twice without a removal in between
    ''' attaches each handler twice, and each change then raises DataChanged twice.
    ''' </summary>
    Private Sub AddHandlerProcess()
        AddHandler numMetric.ValueChanged, AddressOf numMetric_ValueChanged
        AddHandler numInch.ValueChanged, AddressOf numInch_ValueChanged
        AddHandler numInchFractionUp.ValueChanged, AddressOf numInchFraction_ValueChanged
        AddHandler numInchFractionDown.ValueChanged, AddressOf numInchFraction_ValueChanged
    End Sub

#End Region

#Region " Public Method "
    ''' <summary>
    ''' 単位テキストへのアクセス
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UnitText() As String
        Get
            ' Reads the label directly. GetText appends this label, so changing it here changes
            ' the GetText output, while myUnit keeps the value that InitControl set.
            Return lblUnit.Text
        End Get
        Set(ByVal Value As String)
            ' InitControl overwrites this label, so a value set before that call is lost.
            lblUnit.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' データを設定します。
    ''' </summary>
    ''' <param name="strMilli">表示するデータ</param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal strMilli As String)
        ' Holds the converted integer value. It stays 0 when the string is not numeric or the
        ' conversion reports failure, so bad input shows as zero, or as the lower limit in the
        ' decimal-inch branch.
        Dim intMicroMeterUnit As Integer

        ' イベント削除処理
        RemoveHandlerProcess()

        ' 単位換算
        If IsNumeric(strMilli) Then
            If CCalc.MilliMeterToCentMicroMeter(CDbl(strMilli), intMicroMeterUnit) = False Then
                intMicroMeterUnit = 0
            End If
        Else
            intMicroMeterUnit = 0
        End If


        ' 単位種別により、データを設定する
        Select Case myUnitType

            ' Only the box for the current unit is written and the other boxes keep their old
            ' values; GetGUI and GetText read only the current unit's box.
            Case UnitType.Metric
                ' ミリ単位
                CFormUtility.ToMilliMeter(intMicroMeterUnit, numMetric)

            Case UnitType.Inch
                ' インチ単位
                Dim intMaxMicroMeter As Integer
                Dim intMinMicroMeter As Integer

                ' The decimal-inch limits are converted back to the integer unit so that the
                ' incoming value can be compared in the same unit.
                CCalc.InchToCentMicroMeter(myMaxInch, intMaxMicroMeter, False)
                CCalc.InchToCentMicroMeter(myMinInch, intMinMicroMeter, False)

                ' Clamp example: if the limits convert to 64 and 5000, an input of 0 becomes 64
                ' and 6000 becomes 5000. The metric and fraction branches do no clamping here.
                If intMicroMeterUnit < intMinMicroMeter Then
                    intMicroMeterUnit = intMinMicroMeter
                ElseIf intMicroMeterUnit > intMaxMicroMeter Then
                    intMicroMeterUnit = intMaxMicroMeter
                End If


                CFormUtility.ToInch(intMicroMeterUnit, numInch)

            Case UnitType.InchFraction
                ' インチ分数単位
                CFormUtility.ToInchFraction(intMicroMeterUnit, numInchFractionUp, numInchFractionDown)

        End Select

        ' イベント追加処理
        AddHandlerProcess()

    End Sub

    ''' <summary>
    ''' GUIに設定されているデータを返します。
    ''' </summary>
    ''' <returns>設定されているデータ（ミリ単位）</returns>
    ''' <remarks></remarks>
    Public Function GetGUI() As Double
        ' Each branch converts the visible box or boxes to the shared integer unit. An unmatched
        ' unit type leaves that value at 0, and 0 is what gets converted.
        Dim dblRet As Double
        Dim intMicroMeterUnit As Integer

        dblRet = 0.0

        ' UIから設定データを取得
        ' 単位種別により処理分け
        Select Case myUnitType

            Case UnitType.Metric
                ' ミリ単位
                intMicroMeterUnit = CFormUtility.FromMilliMeter(numMetric)

            Case UnitType.Inch
                ' インチ単位
                intMicroMeterUnit = CFormUtility.FromInch(numInch)

            ' Receives the sixteenths limits and the millimetre limits that InitControl derived,
            ' so reading a fraction value depends on InitControl having run.
            Case UnitType.InchFraction
                ' インチ分数単位
                intMicroMeterUnit = CFormUtility.FromInchFraction( _
                    numInchFractionUp, numInchFractionDown, _
                    myMaxInchFractionUp, myMaxInchFractionDown, myMinInchFractionUp, myMinInchFractionDown, _
                    myMaxMilli, myMinMilli)

        End Select

        ' 小数点2位以下は切捨
        CCalc.CentMicroMeterToMilliMeter(intMicroMeterUnit, dblRet)

        ' The result is in millimetres whatever unit the control shows.
        Return dblRet

    End Function

    ''' <summary>
    ''' GUIに設定されているデータを文字列で返します。
    ''' </summary>
    ''' <param name="strMilli">設定されているデータ（ミリ単位）</param>
    ''' <remarks></remarks>
    Public Sub GetData(ByRef strMilli As String)
        ' Double.ToString follows the current culture, so the decimal separator in the returned
        ' string depends on the thread's culture.
        strMilli = GetGUI().ToString()
    End Sub

    Public Function CreateValueList(ByVal _Value As String) As String
        ' Returns its argument unchanged; GetValue still passes its text through it.
        Return _Value
    End Function

    Public Function GetValue() As String
        ' Gives the same text as GetData, returned instead of passed back ByRef.
        Return Me.CreateValueList(Me.GetGUI().ToString)
    End Function

	''' <summary>
	''' データ項目の設定値をテキスト形式で返します。
	''' </summary>
	''' <returns>データ項目の設定値</returns>
	''' <remarks></remarks>
	Public Function GetText() As String

		' 単位種別により戻り値を分ける
		Select Case myUnitType

			' The text comes from the box's ValueText rather than from the converted millimetre
			' value, so it reflects the unit on screen.
			Case UnitType.Metric
				' ミリ単位
				Return myItemName + ":" + CStr(numMetric.ValueText) + lblUnit.Text

			Case UnitType.Inch
				' インチ単位
				Return myItemName + ":" + CStr(numInch.ValueText) + lblUnit.Text

			' Examples with whole part W and sixteenths S: W=1, S=0 gives "1" plus myUnit; W=0,
			' S=3 gives "3", the fraction label and myUnit; W=1, S=3 gives "1 3", the label and
			' myUnit. When both are 0 the first branch applies and gives "0" plus myUnit.
			Case UnitType.InchFraction
				' インチ分数単位
				If numInchFractionDown.Value = 0 Then
					'整数の場合は分子・分母を表示しない
					Return myItemName + ":" + CStr(numInchFractionUp.ValueText) + myUnit
				ElseIf numInchFractionUp.Value = 0 Then
					'分子が0の場合は、0を表示しない
					Return myItemName + ":" + CStr(numInchFractionDown.ValueText) + lblUnit.Text + myUnit
				Else
					Return myItemName + ":" + CStr(numInchFractionUp.ValueText) + " " + CStr(numInchFractionDown.ValueText) + lblUnit.Text + myUnit
				End If

			' An unmatched unit type yields an empty string.
			Case Else
				Return ""
		End Select

	End Function

    ''' <summary>
    ''' コントロールの初期化を行います。
    ''' </summary>
    ''' <param name="strResource">データ項目名のリソース</param>
    ''' <param name="enmUnitType">単位種別</param>
    ''' <remarks></remarks>
    Public Sub InitControl(ByVal objDefineItem As Define.Objects.Defines.Parameter.CDefineItem, _
     ByVal strResource As String, _
     ByVal enmUnitType As UnitType, _
     ByRef strAreaText As String, _
     ByVal enmNumericType As NumericType)

        ' Limits are chosen first in millimetres and converted afterwards. The box ranges, the
        ' inch and fraction limits and the range text all derive from myMaxMilli and myMinMilli.
        Dim intMicroMeterMax As Integer
        Dim intMicroMeterMin As Integer

        Dim strAreaFrmt As String
        Dim strMaxFraction As String
        Dim strMinFraction As String

        ' Stored before anything else, because the unit branches below and every later SetData,
        ' GetGUI and GetText call branch on it.
        myUnitType = enmUnitType

        Select Case enmNumericType
            ' For the custom type the limits depend on the resource key. For keys other than the
            ' two named ones, the maximum keeps its previous value, and outside InchFraction so
            ' does the minimum; both are zero on a fresh control.
            Case NumericType.NumericTypeCustom

                Select Case enmUnitType
                    Case UnitType.InchFraction
                        ' The fraction unit gets a minimum of 50.8 mm whatever the key.
                        myMinMilli = 50.8
                    Case Else
                        If strResource = "PaperFeedDimensionX" Then
                            myMinMilli = 30
                        ElseIf strResource = "PaperFeedDimensionY" Then
                            myMinMilli = 30
                        End If
                End Select

                ' The X dimension is capped at 297 mm and the Y dimension at 432 mm, for every
                ' unit.
                If strResource = "PaperFeedDimensionX" Then
                    myMaxMilli = 297
                ElseIf strResource = "PaperFeedDimensionY" Then
                    myMaxMilli = 432
                End If
            ' The inner Select tests enmNumericType again. A numeric type other than the three
            ' listed leaves the limits unchanged.
            Case Else

                Select Case enmNumericType

                    Case NumericType.NumericTypeLength
                        '// 長さ
                        Select Case enmUnitType
                            ' These limits are millimetre values for every unit, including the
                            ' inch units; the inch forms are derived from them after this Select.
                            Case UnitType.Metric
                                '・単位:ミリ単位の場合:50.0mm～0.1mm
                                myMaxMilli = 50
                                myMinMilli = 0.1
                            Case UnitType.Inch
                                '・単位:インチ単位の場合:50.8"～0.025"
                                myMaxMilli = 50.8
                                myMinMilli = 0.025
                            Case UnitType.InchFraction
                                '・単位:インチ分数単位の場合:50.8"～1.587"
                                myMaxMilli = 50.8
                                myMinMilli = 1.587
                        End Select

                    ' The maximum is 30 mm for all units, and the minimum follows the unit as in
                    ' the length case.
                    Case NumericType.NumericTypeTransmission
                        '// 透過率
                        myMaxMilli = 30
                        Select Case enmUnitType
                            Case UnitType.Metric
                                myMinMilli = 0.1
                            Case UnitType.Inch
                                myMinMilli = 0.025
                            Case UnitType.InchFraction
                                myMinMilli = 1.587
                        End Select

                    ' Same as the length case, except that both inch units are capped at 49.9872
                    ' mm instead of 50.8.
                    Case NumericType.NumericTypeScanArea
                        '// スキャン領域
                        Select Case enmUnitType
                            Case UnitType.Metric
                                '・単位:ミリ単位の場合:50.0mm～0.1mm
                                myMaxMilli = 50
                                myMinMilli = 0.1
                            Case UnitType.Inch
                                myMaxMilli = 49.9872
                                myMinMilli = 0.025
                            Case UnitType.InchFraction
                                '・単位:インチ分数単位の場合:50.8"～1.587"
                                '  myMaxMilli = (50.8)インチ分数形式に変換後は、49.9872mmとなる
                                myMaxMilli = 49.9872
                                myMinMilli = 1.587
                        End Select
                End Select
        End Select

        ' 単位コンバート
        CCalc.MilliMeterToCentMicroMeter(myMaxMilli, intMicroMeterMax)
        ' Both limits pass through the integer unit before the inch conversions, so the decimal
        ' and fraction limits derive from the same integer values; the success flags are ignored
        ' here.
        CCalc.MilliMeterToCentMicroMeter(myMinMilli, intMicroMeterMin)

        ' 上下限（Inch/InchFraction）取得
        GetRangeForInch(intMicroMeterMax, intMicroMeterMin, myMaxInch, myMinInch)
        ' Fills the four whole and sixteenths limit fields, which FromInchFraction in GetGUI later
        ' receives.
        GetRangeForInchFraction(intMicroMeterMax, intMicroMeterMin, _
            myMaxInchFractionUp, myMaxInchFractionDown, _
            myMinInchFractionUp, myMinInchFractionDown)

        ' ミリの設定
        With numMetric
            ' The millimetre box takes the raw millimetre limits, converted from Double to
            ' Decimal.
            .Maximum = CType(myMaxMilli, System.Decimal)
            .Minimum = CType(myMinMilli, System.Decimal)
			.Top = 0
			.Left = 0
			.DecimalPlaces = 1
			' Decimal(1, 0, 0, False, 1) is 1 scaled by ten to the minus one, so the step is 0.1,
			' matching one decimal place.
			.Increment = CType(New Decimal(1, 0, 0, False, CType(1, Byte)), System.Decimal)
        End With

        ' インチの設定
        With numInch
            .Maximum = CType(myMaxInch, System.Decimal)
            .Minimum = CType(myMinInch, System.Decimal)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 4
			' A scale of 4 gives a 0.0001 step. The limits from GetRangeForInch carry at most
			' three decimals.
			.Increment = CType(New Decimal(1, 0, 0, False, CType(4, Byte)), System.Decimal)
        End With

        ' インチ分数の設定
        With numInchFractionUp
            ' The whole-inch box spans only the whole parts of the fraction limits; for example,
            ' limits of 1/16 to 1 15/16 give 0 to 1.
            .Maximum = CType(myMaxInchFractionUp, System.Decimal)
            .Minimum = CType(myMinInchFractionUp, System.Decimal)
            .Top = 0
            .Left = 0
            .DecimalPlaces = 0
            .Increment = 1D
        End With
        With numInchFractionDown
            ' The sixteenths box always spans 0 to 15, whatever the limits, because a count of 16
            ' would be a whole inch.
            .Maximum = CType(15, System.Decimal)
            .Minimum = CType(0, System.Decimal)
            .Top = numInchFractionUp.Top
            ' Placed on the same row, 4 pixels to the right of the whole-inch box.
            .Left = numInchFractionUp.Left + numInchFractionUp.Width + 4
            .DecimalPlaces = 0
        End With

        ' データ項目名
        myItemName = Library.CResource.GetResource(strResource, "", "")

        ' 単位
        Select Case myUnitType
            Case UnitType.Metric
                ' For metric and decimal inches, the label and myUnit hold the same resource text.
                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Metric", "", "")
                myUnit = lblUnit.Text
                numMetric.Visible = True
                numInch.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False
            Case UnitType.Inch
                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                myUnit = lblUnit.Text
                numInch.Visible = True
                numMetric.Visible = False
                numInchFractionUp.Visible = False
                numInchFractionDown.Visible = False
            Case UnitType.InchFraction
                ' For the fraction unit the label and myUnit differ, and GetText appends both.
                lblUnit.Text = Library.CResource.GetResource("Unit_SizeSetting_InchFraction", "", "")
                myUnit = Library.CResource.GetResource("Unit_SizeSetting_Inch", "", "")
                numInchFractionUp.Visible = True
                numInchFractionDown.Visible = True
                numInch.Visible = False
                numMetric.Visible = False
        End Select

        '有効範囲の設定
        If Not strAreaText Is Nothing Then
            ' Runs only when the caller passes a string that is not Nothing. The range is appended
            ' after a space, so an empty string still gets a leading space.
            strAreaFrmt = Library.CResource.GetResource("Useful_ValueArea", "", "")
            Select Case myUnitType

                Case UnitType.Metric
                    ' CType of a Double to String follows the current culture's number format.
                    strAreaText = strAreaText + " " + String.Format(strAreaFrmt, CType(myMinMilli, String), CType(myMaxMilli, String))
                Case UnitType.Inch
                    strAreaText = strAreaText + " " + String.Format(strAreaFrmt, CType(myMinInch, String), CType(myMaxInch, String))
                Case UnitType.InchFraction
                    strMinFraction = ""

                    ' Examples: whole 0 with sixteenths 1 gives "1/16"; whole 1 with sixteenths 15
                    ' gives "1 15/16"; whole 2 with sixteenths 0 gives "2 " with a trailing space;
                    ' 0 and 0 give an empty string.
                    If Not myMinInchFractionUp = 0 Then
                        strMinFraction = CType(myMinInchFractionUp, String) + " "
                    End If
                    If Not myMinInchFractionDown = 0 Then
                        strMinFraction = strMinFraction + CType(myMinInchFractionDown, String) + "/16"
                    End If

                    strMaxFraction = ""

                    If Not myMaxInchFractionUp = 0 Then
                        strMaxFraction = CType(myMaxInchFractionUp, String) + " "
                    End If
                    If Not myMaxInchFractionDown = 0 Then
                        strMaxFraction = strMaxFraction + CType(myMaxInchFractionDown, String) + "/16"
                    End If

                    strAreaText = strAreaText + " " + String.Format(strAreaFrmt, CType(strMinFraction, String), CType(strMaxFraction, String))

            End Select
        End If
    End Sub

#End Region

#Region " Private Method "

    ''' <summary>
    ''' インチ単位での上下限を取得します。
    ''' </summary>
    ''' <param name="intMicroMeterMax">上限値（マイクロメートル単位）</param>
    ''' <param name="intMicroMeterMin">下限値（マイクロメートル単位）</param>
    ''' <param name="dblMaxInch">上限値（インチ単位）</param>
    ''' <param name="dblMinInch">下限値（インチ単位）</param>
    ''' <remarks></remarks>
    Private Sub GetRangeForInch(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
     ByRef dblMaxInch As Double, ByRef dblMinInch As Double)

        ' Works at three decimal places: the maximum is truncated and the minimum rounded up, so
        ' for positive values both inch limits stay inside the millimetre range.
        Dim dblTmpMaxData As Double             ' 計算用変数（最大）
        Dim dblTmpMinData As Double             ' 計算用変数（最小）
        Dim dblIchiBai As Double = 10 ^ 3       ' 計算用10倍数単位

        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTmpMaxData)
        ' The minimum is rounded up only when it has digits past the third decimal: 0.00098 gives
        ' Fix(0.98 + 1) / 1000 = 0.001, while 1.5 passes the equality test and is kept as is.
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTmpMinData)

        ' Truncation example: 1.96855 gives Fix(1968.55) / 1000 = 1.968.
        dblMaxInch = CType(Fix(dblTmpMaxData * dblIchiBai) / dblIchiBai, System.Decimal)

        ' 最小値から小数点第3位を切上
        If Fix(dblTmpMinData * dblIchiBai) / dblIchiBai = dblTmpMinData Then
            ' 整数の場合は、整数で設定
            dblMinInch = CType(dblTmpMinData, System.Decimal)
        Else
            ' 小数の場合は、小数を切上げて設定
            dblMinInch = CType(Fix(dblTmpMinData * dblIchiBai + 1) / dblIchiBai, System.Decimal)

        End If

    End Sub

    ''' <summary>
    ''' インチ単位での上下限を取得します。
    ''' </summary>
    ''' <param name="intMicroMeterMax">上限値（マイクロメートル単位）</param>
    ''' <param name="intMicroMeterMin">下限値（マイクロメートル単位）</param>
    ''' <param name="intMaxInchFractionUp">上限値（インチ単位 [Up]）</param>
    ''' <param name="intMaxInchFractionDown">上限値（インチ単位 [Down]）</param>
    ''' <param name="intMinInchFractionUp">下限値（インチ単位 [Up]）</param>
    ''' <param name="intMinInchFractionDown">下限値（インチ単位 [Down]）</param>
    ''' <remarks></remarks>
    Private Sub GetRangeForInchFraction(ByVal intMicroMeterMax As Integer, ByVal intMicroMeterMin As Integer, _
     ByRef intMaxInchFractionUp As Integer, ByRef intMaxInchFractionDown As Integer, _
     ByRef intMinInchFractionUp As Integer, ByRef intMinInchFractionDown As Integer)

        ' Converts both limits to inches, then to a whole part and a numerator over a denominator
        ' of 16. This matches the 0 to 15 sixteenths box and the "/16" range text.
        Dim dblTmpMaxData As Double             ' 計算用変数（最大）
        Dim dblTmpMinData As Double             ' 計算用変数（最小）
        Dim dblIchiBai As Double = 1            ' 計算用10倍数単位

        CCalc.CentMicroMeterToInch(intMicroMeterMax, dblTmpMaxData)
        CCalc.CentMicroMeterToInch(intMicroMeterMin, dblTmpMinData)

        CCalc.FloatToFraction(dblTmpMaxData, 16, intMaxInchFractionUp, intMaxInchFractionDown)
        CCalc.FloatToFraction(dblTmpMinData, 16, intMinInchFractionUp, intMinInchFractionDown)

    End Sub


#End Region

#End Region

End Class
End Namespace

' Groups three multi-line sub-settings into one object: a CMultiLinesCircuitParameter, a
' CMultiLinesFunction and a CMultiLinesLineSetting. XmlSerializer writes these as nested elements
' through the public properties. The constructor gives every part a new default instance, Copy
' delegates to each part's own Copy, and Equals asks each part's Equals in turn. All three members
' must be non-Nothing before Copy or Equals is called, because both methods call straight into
' them. The constructor guarantees this until a setter stores Nothing.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
	' ************************************************************************************************
	''' <summary>
	''' マルチライン設定値
	''' </summary>
	''' <remarks>
	''' </remarks>
	' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesSetting

#Region "フィールド定義"

        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * メンバーフィールド(1) ： Private myCircuitParameter As CMultiLinesCircuitParameter
        ' *******************************************************************************************
        Private myCircuitParameter As CMultiLinesCircuitParameter
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * メンバーフィールド(2) ： Private myMultiLinesFunction As CMultiLinesFunction
        ' *******************************************************************************************
        Private myMultiLinesFunction As CMultiLinesFunction
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * メンバーフィールド(3) ： Private myLineSetting As CMultiLinesLineSetting
        ' *******************************************************************************************
        Private myLineSetting As CMultiLinesLineSetting

#End Region

#Region "プロパティ定義"
        ' *******************************************************************************************
        ' * クラス名     ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * プロパティ名   ： CircuitParameter
        ' *******************************************************************************************
        Public Property CircuitParameter() As CMultiLinesCircuitParameter
            Set(ByVal Value As CMultiLinesCircuitParameter)
                ' The setter keeps the given reference without copying it, so the caller and this
                ' object share one instance, and later changes through either are seen by both.
                Me.myCircuitParameter = Value
            End Set
            Get
                Return Me.myCircuitParameter
            End Get
        End Property
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * プロパティ名   ： MultiLinesFunction
        ' *******************************************************************************************
        Public Property MultiLinesFunction() As CMultiLinesFunction
            Set(ByVal Value As CMultiLinesFunction)
                ' Same sharing rule as CircuitParameter: the reference is stored as given and
                ' Nothing is accepted.
                Me.myMultiLinesFunction = Value
            End Set
            Get
                Return Me.myMultiLinesFunction
            End Get
        End Property
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * プロパティ名   ： LineSetting
        ' *******************************************************************************************
        Public Property LineSetting() As CMultiLinesLineSetting
            Set(ByVal Value As CMultiLinesLineSetting)
                ' Same rule again; a Nothing stored here makes Copy and Equals raise
                ' NullReferenceException when they reach the LineSetting step.
                Me.myLineSetting = Value
            End Set
            Get
                Return Me.myLineSetting
            End Get
        End Property


#End Region

#Region "コンストラクター"

        ' *******************************************************************************************
        ' * クラス名     ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * コンストラクタ(1)：Public Sub New()
        ' * [機能]     : プロパティの初期化します。
        ' * [戻り値]      : なし
        ' * [備考]      ：  なし　
        ' *******************************************************************************************
        Public Sub New()
            ' Because every part is created here, a freshly built object never starts with a
            ' Nothing member, including one made by XmlSerializer before it reads the XML. Parts
            ' missing from the XML keep these defaults.
            Me.myCircuitParameter = New CMultiLinesCircuitParameter
            Me.myMultiLinesFunction = New CMultiLinesFunction
            Me.myLineSetting = New CMultiLinesLineSetting
        End Sub

#End Region

#Region "コピー関数"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * メソッド名   ：   Public Overloads Function Copy() As CMultiLinesSettingを作ります.
        ' * [機能]     ： 入力された値が送出します。 
        ' * [戻り値]    ： CMultiLinesSetting
        ' * [備考]      ：　なし　
        ' *******************************************************************************************
        Public Function Copy() As CMultiLinesSetting
            ' The New call builds three default parts that the following lines replace. The result
            ' therefore keeps none of this instance's references, only whatever each part's Copy
            ' returns.
            Dim objInfo As New CMultiLinesSetting
            With objInfo
                .CircuitParameter = Me.CircuitParameter.Copy
                .MultiLinesFunction = Me.MultiLinesFunction.Copy
                ' CMultiLinesLineSetting.Copy returns a new instance holding the same Line2Setting
                ' text.
                .LineSetting = Me.LineSetting.Copy
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesSetting
        ' * メソッド名   ：   Public Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean
        ' * [機能]     :  引数のデータオブジェクトの値が等しいかどうかを判断します。
        ' * [戻り値]    ： True:等しい、False:異なる
        ' * [備考]      ：　　
        '　*******************************************************************************************

        Public Function Equals(ByVal objInfo As CMultiLinesSetting) As Boolean
            With objInfo
                ' The parts are checked in a fixed order, and the first mismatch returns False, so
                ' later parts are not consulted. objInfo must be non-Nothing, and each part of
                ' this instance must be non-Nothing for its Equals call to run.
                If Not Me.CircuitParameter.Equals(.CircuitParameter) Then
                    Return False
                End If
                If Not Me.MultiLinesFunction.Equals(.MultiLinesFunction) Then
                    Return False
                End If
                ' For the line part this is an ordinal, case-sensitive comparison of Line2Setting,
                ' as done by CMultiLinesLineSetting.Equals.
                If Not Me.LineSetting.Equals(.LineSetting) Then
                    Return False
                End If

            End With
            ' Reached only when all three parts report equal.
            Return True
        End Function

#End Region
    End Class
End Namespace

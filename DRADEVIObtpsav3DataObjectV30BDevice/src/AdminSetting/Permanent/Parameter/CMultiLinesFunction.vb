' Carries three multi-line function settings as plain strings: a PC fax setting, a number-display
' setting and a name-display setting. The constructor sets all three to "", which XmlSerializer
' relies on before it assigns any values read from XML through the property setters. Copy makes a
' new instance by reading each property here and writing it to the fresh object. Equals compares
' the same three strings in the same order and returns False at the first difference. Because no
' field starts as Nothing, a newly built instance can be compared straight away.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
	' ************************************************************************************************
	''' <summary>
	''' マルチライン機能の設定
	''' </summary>
	''' <remarks>
	''' </remarks>
	' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesFunction

#Region "フィールド定義"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * メンバーフィールド(1) ： Private myPcFaxSetting As String
        ' *******************************************************************************************
        Private myPcFaxSetting As String
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * メンバーフィールド(2) ： Private myNumberDisplay As String
        ' *******************************************************************************************
        Private myNumberDisplay As String
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * メンバーフィールド(3) ： Private myNameDisplay As String
        ' *******************************************************************************************
        Private myNameDisplay As String
#End Region

#Region "プロパティ定義"

        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * プロパティ名   ：  PcFaxSetting
        ' *******************************************************************************************
        Public Property PcFaxSetting() As String
            Set(ByVal Value As String)
                ' The setter stores any string, including Nothing; a Nothing value here makes
                ' Equals raise NullReferenceException when it calls Me.PcFaxSetting.Equals.
                Me.myPcFaxSetting = Value
            End Set
            Get
                Return Me.myPcFaxSetting
            End Get
        End Property
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * プロパティ名   ：  NumberDisplay
        ' *******************************************************************************************
        Public Property NumberDisplay() As String
            Set(ByVal Value As String)
                Me.myNumberDisplay = Value
            End Set
            Get
                Return Me.myNumberDisplay
            End Get
        End Property
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * プロパティ名   ：  NameDisplay
        ' *******************************************************************************************
        Public Property NameDisplay() As String
            Set(ByVal Value As String)
                Me.myNameDisplay = Value
            End Set
            Get
                Return Me.myNameDisplay
            End Get
        End Property

#End Region

#Region "コンストラクター"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * コンストラクタ(1)：Public Sub New()
        ' * [機能]     : プロパティの初期化します。
        ' * [戻り値]     : なし
        ' * [備考]      ： なし　
        ' *******************************************************************************************
        Public Sub New()
            ' The fields have no initialisers, so without these assignments they would start as
            ' Nothing, Copy would pass Nothing along, and Equals would stop with an exception on
            ' the first property; setting "" gives a defined empty state.
            Me.myPcFaxSetting = ""
            Me.myNumberDisplay = ""
            Me.myNameDisplay = ""
        End Sub
#End Region

#Region "コピー関数"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * 関数(1)名   ：   Public Function Copy() As CMultiLinesFunction　を作ります.
        ' * [機能]     ： 入力された値が送出します。 
        ' * [戻り値]    ： CMultiLinesFunction
        ' * [備考]      ： なし
        '　*******************************************************************************************
        Public Function Copy() As CMultiLinesFunction
            ' New runs the constructor first, so the clone starts with three empty strings that
            ' the following assignments replace.
            Dim objInfo As New CMultiLinesFunction

            With objInfo
                ' Strings are immutable in .NET, so the original and the clone can share the same
                ' string instances, and a later set on one object does not affect the other.
                .PcFaxSetting = Me.PcFaxSetting
                .NumberDisplay = Me.NumberDisplay
                .NameDisplay = Me.NameDisplay
            End With

            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesFunction 
        ' * メソッド名     ：   Public Overloads Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
        ' * [機能]      ： 引数のデータオブジェクトの値が等しいかどうかを判断します。
        ' * [戻り値]    ：  True:等しい、False:異なる
        ' * [備考]      ：なし　
        ' *******************************************************************************************
        Public Function Equals(ByVal objInfo As CMultiLinesFunction) As Boolean
            ' Declared without Overloads, so VB treats this Equals as shadowing the inherited
            ' Object.Equals by name: calls through a CMultiLinesFunction reference bind here,
            ' while calls through an Object reference still use the inherited version. The
            ' argument must not be Nothing, since its members are read inside the With block.
            With objInfo
                ' The comparison is ordinal and case-sensitive: a PcFaxSetting of "On" against
                ' "on" returns False here, and the remaining fields are not examined.
                If Not Me.PcFaxSetting.Equals(.PcFaxSetting) Then
                    Return False
                End If
                If Not Me.NumberDisplay.Equals(.NumberDisplay) Then
                    Return False
                End If
                ' This is the last check; reaching End With means all three strings matched, for
                ' example "" against "" for two freshly constructed instances.
                If Not Me.NameDisplay.Equals(.NameDisplay) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region
    End Class
End Namespace

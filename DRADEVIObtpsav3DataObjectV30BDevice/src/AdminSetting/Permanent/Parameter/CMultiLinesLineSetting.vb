' Holds a single text setting, Line2Setting, whose intended values are the three public constants
' "TxRx", "ReceiveOnly" and "SendOnly". XmlSerializer reads and writes the value through the
' public property under the XmlType namespace. A new instance starts at "TxRx". Copy builds a
' fresh instance and carries the value across, and Equals compares the text of two instances.
' CMultiLinesSetting owns one of these as its LineSetting and calls this Copy and Equals as part
' of its own copy and comparison.
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' マルチライン回線設定
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CMultiLinesLineSetting

#Region "フィールド定義"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * メンバーフィールド(1) ： Private myLine2Setting As String
        ' *******************************************************************************************
        Private myLine2Setting As String
#End Region

#Region "定数定義"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * 定数(1) ：  Const Line2Setting_TxRx As String = "TxRx"
        ' *******************************************************************************************
        Public Const Line2Setting_TxRx As String = "TxRx"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * 定数(2) ：  Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
        ' *******************************************************************************************
        Public Const Line2Setting_ReceiveOnly As String = "ReceiveOnly"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * 定数(3) ：  Const Line2Setting_SendOnly As String = "SendOnly"
        ' *******************************************************************************************
        Public Const Line2Setting_SendOnly As String = "SendOnly"
#End Region

#Region "プロパティ定義"
        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * プロパティ名   ：  Line2Setting
        ' *******************************************************************************************
        Public Property Line2Setting() As String
            Set(ByVal Value As String)
                ' No check is made here, so any string is stored as given, including Nothing or
                ' text outside the three constants; Equals later needs a non-Nothing value.
                Me.myLine2Setting = Value
            End Set
            Get
                Return Me.myLine2Setting
            End Get
        End Property
#End Region

#Region "コンストラクター"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * コンストラクタ(1)：Public Sub New()
        ' * [機能]     : プロパティの初期化します。
        ' * [戻り値]     : なし
        ' * [備考]      ： なし　
        ' *******************************************************************************************
        Public Sub New()
            ' XmlSerializer creates the object through this constructor before applying the XML,
            ' so a document without a Line2Setting element leaves the value at "TxRx".
            Me.myLine2Setting = Line2Setting_TxRx
        End Sub
#End Region

#Region "コピー関数"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * 関数(1)名   ：   Public Function Copy() As CMultiLinesLineSetting　を作ります.
        ' * [機能]     ： 入力された値が送出します。 
        ' * [戻り値]    ： CMultiLinesLineSetting
        ' * [備考]      ： なし
        ' *******************************************************************************************
        Public Function Copy() As CMultiLinesLineSetting
            ' The constructor first sets "TxRx", and the next assignment overwrites it. Because
            ' strings are immutable, sharing the same string with the copy still keeps the two
            ' instances independent.
            Dim objInfo As New CMultiLinesLineSetting

            With objInfo
                .Line2Setting = Me.Line2Setting
            End With

            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"
        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CMultiLinesLineSetting
        ' * メソッド名     ：   Public Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
        ' * [機能]      ： 引数のデータオブジェクトの値が等しいかどうかを判断します。
        ' * [戻り値]    ：  True:等しい、False:異なる
        ' * [備考]      ：なし　
        ' *******************************************************************************************
        Public Function Equals(ByVal objInfo As CMultiLinesLineSetting) As Boolean
            With objInfo
                ' String.Equals(String) compares ordinally and case-sensitively, so "TxRx" against
                ' "txrx" gives False. The call is made on this instance's value, so both it and
                ' objInfo must be non-Nothing, or a NullReferenceException is raised.
                If Not Me.Line2Setting.Equals(.Line2Setting) Then
                    Return False
                End If
            End With
            ' With only one field, reaching here means the two values matched exactly.
            Return True
        End Function
#End Region
    End Class
End Namespace

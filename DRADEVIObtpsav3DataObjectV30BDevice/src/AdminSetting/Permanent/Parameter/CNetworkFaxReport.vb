' Stores one on/off switch as text and exposes it two ways. NetworkFaxError carries the raw string
' that XmlSerializer writes, and the XmlIgnore'd IsNetworkFaxError converts that same field to and
' from Boolean. The constructor stores True, which becomes the text "True"; Copy carries the text
' to a new instance, and Equals compares the texts. The code assigns Boolean to String and String
' to Boolean without explicit conversion, so it relies on VB's implicit conversions being allowed
' (Option Strict Off).
Imports System.Xml.Serialization
Namespace AdminSetting.Permanent.Parameter
    ' ************************************************************************************************
    ''' <summary>
    ''' エラー時印刷（ネットワークFAX)
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ' ************************************************************************************************
    <XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Permanent.Parameter")> _
    Public Class CNetworkFaxReport

#Region "フィールド定義"

        ' *******************************************************************************************
        ' * クラス名      ： DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * メンバーフィールド(1) :  Private myNetworkFaxError As String
        ' * [機能]     : [クラスのフィールド] (エラー時印刷動作のON/OFF[true:ON,false:OFF])　
        ' * [戻り値]    ：規定値:true
        ' * [備考]      ： なし　
        ' *******************************************************************************************
        Private myNetworkFaxError As String

#End Region

#Region "プロパティ定義"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * プロパティ名  :  NetworkFaxError
        ' *******************************************************************************************
        Public Property NetworkFaxError() As String
            Set(ByVal Value As String)
                ' Any text is stored here, for example "true" or "yes"; only IsNetworkFaxError
                ' interprets it later.
                myNetworkFaxError = Value
            End Set
            Get
                Return myNetworkFaxError
            End Get
        End Property
#End Region

#Region "コンストラクター"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * コンストラクタ(1)：Public Sub New()
        ' * [機能]     : プロパティの初期化します。
        ' * [戻り値]     : なし
        ' * [備考]      ：  なし
        ' *******************************************************************************************
        Public Sub New()
            ' The Boolean True is converted to the string "True" on assignment, so the serialized
            ' default reads "True" and IsNetworkFaxError starts as True.
            myNetworkFaxError = True
        End Sub

#End Region

#Region "コピー関数"

        ' *******************************************************************************************
        ' * クラス名     ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * 関数(1)名   : 　Public Function Copy() As CNetworkFaxReportを作ります.
        ' * [機能]      : 入力された値が送出します。
        ' * [戻り値]    ： CNetworkFaxReport
        ' * [備考]      ：  なし　
        ' *******************************************************************************************
        Public Function Copy() As CNetworkFaxReport
            ' The constructor sets "True" first, and the next assignment replaces it with this
            ' instance's text unchanged. The copy therefore keeps the exact spelling, not a
            ' normalized Boolean.
            Dim objInfo As New CNetworkFaxReport

            With objInfo
                .NetworkFaxError = Me.NetworkFaxError
            End With
            Return objInfo
        End Function
#End Region

#Region "Equalsファンクション"

        ' *******************************************************************************************
        ' * クラス名     ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * メソッド名   ：   Public Overloads Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean
        ' * [機能]      : 引数のデータオブジェクトの値が等しいかどうかを判断します。
        ' * [戻り値]    ： True:等しい、False:異なる
        ' * [備考]      ：なし　
        ' *******************************************************************************************
        Public Function Equals(ByVal objInfo As CNetworkFaxReport) As Boolean
            With objInfo
                ' The comparison is on the stored text with ordinal, case-sensitive String.Equals,
                ' so "True" and "true" differ here although IsNetworkFaxError reads both as True.
                ' The stored value and objInfo must be non-Nothing.
                If Not Me.NetworkFaxError.Equals(.NetworkFaxError) Then
                    Return False
                End If

            End With
            Return True
        End Function

#End Region


#Region "IsNetworkFaxError プロパティ"

        ' *******************************************************************************************
        ' * クラス名      ：  DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CNetworkFaxReport
        ' * プロパティ(1)名：IsNetworkFaxError 
        ' * [機能]       ：IsNetworkFaxError にアクセスします.
        ' * [備考]       ：
        ' *******************************************************************************************
        <XmlIgnore()> Public Property IsNetworkFaxError() As Boolean
            Get
                ' The string is converted to Boolean on every read; text that VB cannot convert,
                ' such as "yes", raises InvalidCastException.
                Return myNetworkFaxError
            End Get
            Set(ByVal value As Boolean)
                ' Writing through this property stores "True" or "False", so Equals then sees one
                ' of those two spellings.
                myNetworkFaxError = value
            End Set
        End Property


#End Region

    End Class
End Namespace

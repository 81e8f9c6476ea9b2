' Groups alert reporting settings: an enable flag held as text, a report address, a report time
' and a nested CReportItem. Copy duplicates the strings and asks CReportItem for its own copy.
' Equals compares the strings and then uses CReportItem's Equals. Both operations therefore need
' the nested object to be non-Nothing.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Permanent.Parameter
Namespace AdminSetting.Permanent
<XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Permanent")> _
Public Class CAlert

#Region "Field"

    ''' <summary>有効フラグ</summary>
    Private myEnable As String

    ''' <summary>報告先アドレス</summary>
    Private myReportAddress As String

    ''' <summary>報告時期</summary>
    Private myReportTime As String

    ''' <summary>報告アイテム</summary>
    Private myReportItem As CReportItem

#End Region

#Region "Properties"
    ''' <summary>有効フラグ</summary>
    Public Property Enable() As String
        Get
            Return Me.myEnable
        End Get
        Set(ByVal Value As String)
            Me.myEnable = Value
        End Set
    End Property

    ''' <summary>報告先アドレス</summary>
    Public Property ReportAddress() As String
        Get
            Return Me.myReportAddress
        End Get
        Set(ByVal Value As String)
            Me.myReportAddress = Value
        End Set
    End Property

    ''' <summary>報告時期</summary>
    Public Property ReportTime() As String
        Get
            Return Me.myReportTime
        End Get
        Set(ByVal Value As String)
            Me.myReportTime = Value
        End Set
    End Property

    ''' <summary>報告アイテム</summary>
    Public Property ReportItem() As CReportItem
        Get
            Return Me.myReportItem
        End Get
        Set(ByVal Value As CReportItem)
            Me.myReportItem = Value
        End Set
    End Property
#End Region

#Region "Constractor"
    ''' <summary>
    ''' Constractor
    ''' </summary>
    ''' <remarks>プロパティに初期値を設定する</remarks>
    Public Sub New()

        'フィールドの初期化
        Me.myEnable = "False"
        ' The enable flag above defaults to the text "False". No Boolean view is declared in this
        ' class, so callers read and write the string directly.
        Me.myReportAddress = ""
        Me.myReportTime = ""
        ' The nested report item is created here so Copy and Equals can call into it on a new
        ' instance; replacing it with Nothing through the property makes both throw.
        Me.myReportItem = New CReportItem

    End Sub
#End Region

#Region "Method"
    ''' <summary>
    ''' CAlert オブジェクトのコピーを作成します
    ''' </summary>
    ''' <returns>コピーされた CAlert オブジェクト</returns>
    Public Function Copy() As CAlert

        'データのコピー
        Dim CopyOf As New CAlert

        With CopyOf
            .Enable = Me.Enable
            .ReportAddress = Me.ReportAddress
            .ReportTime = Me.ReportTime
            ' The copy gets whatever CReportItem.Copy returns, rather than the reference held
            ' here.
            .ReportItem = Me.ReportItem.Copy()
        End With

        Return CopyOf
    End Function

    ''' <summary>
    ''' 指定された CAlert オブジェクトに含まれる値を持つかどうかを判断します
    ''' </summary>
    ''' <param name="objInfo">比較する CAlert オブジェクト</param>
    ''' <returns>含まれる値を設定しており、等しい値の場合に true。それ以外の場合は false</returns>
    ''' <remarks>自己の参照は比較の対象としない</remarks>
    Public Overloads Function Equals(ByVal objInfo As CAlert) As Boolean


        With objInfo
            ' Enable is compared as text, so "False" and "false" count as different values.
            If Not Me.Enable.Equals(.Enable) Then Return False
            If Not Me.ReportAddress.Equals(.ReportAddress) Then Return False
            If Not Me.ReportTime.Equals(.ReportTime) Then Return False
            ' This check runs last, after the three string checks, and uses CReportItem's own
            ' Equals; objInfo must not be Nothing.
            If Not Me.ReportItem.Equals(.ReportItem) Then Return False
        End With

        Return True
    End Function
#End Region

End Class
End Namespace

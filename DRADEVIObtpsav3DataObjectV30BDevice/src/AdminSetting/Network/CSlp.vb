Imports System.Xml.Serialization

Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のSLP情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CSlp
    ''' <summary>
    ''' SLPを使用する
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Enable() As String = Boolean.FalseString
    ''' <summary>
    ''' ポート番号
    ''' </summary>
    ''' <remarks></remarks>
    Public Property PortNo() As String = ""
    ''' <summary>
    ''' アドバタイズMTU
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Mtu() As String = ""
    ''' <summary>
    ''' アドバタイズTTL
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Ttl() As String = ""
    ''' <summary>
    ''' ブロードキャスト/マルチキャスト通知間隔(min)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Broadcast() As String = ""
    ''' <summary>
    ''' マルチキャスト通知が必要となるブロードキャスト通知間隔(min)
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Multicast() As String = ""

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CSlp
        ' Every field is a string, so plain assignment gives a complete copy. Enable defaults to
        ' "False" and the other fields to "".
        Dim objAns As New CSlp
        With objAns
            .Enable = Me.Enable
            .PortNo = Me.PortNo
            .Mtu = Me.Mtu
            .Ttl = Me.Ttl
            .Broadcast = Me.Broadcast
            .Multicast = Me.Multicast
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CSlp) As Boolean
        ' Fields are compared as text, so "60" and "060" differ even when they mean the same
        ' number of minutes. objInfo must not be Nothing, and neither may any property.
        Dim objOtherValue As CSlp = objInfo
        If Me.Enable.Equals(objOtherValue.Enable) = False Then Return False
        If Me.PortNo.Equals(objOtherValue.PortNo) = False Then Return False
        If Me.Mtu.Equals(objOtherValue.Mtu) = False Then Return False
        If Me.Ttl.Equals(objOtherValue.Ttl) = False Then Return False
        If Me.Broadcast.Equals(objOtherValue.Broadcast) = False Then Return False
        If Me.Multicast.Equals(objOtherValue.Multicast) = False Then Return False
        Return True
    End Function

End Class
End Namespace

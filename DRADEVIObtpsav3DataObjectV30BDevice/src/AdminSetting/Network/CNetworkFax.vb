' Groups the SMTP send and receive settings for network fax into one object that can be copied and
' compared as a unit, delegating both operations to the two child objects.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
''' <summary>
''' ネットワーク設定のファクス情報クラス
''' </summary>
''' <remarks></remarks>
<XmlType(Namespace:="DataObjectV30B.Device.AdminSetting.Network")> _
Public Class CNetworkFax
    ''' <summary>
    ''' Smtp送信設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SmtpSend() As CSmtpSend
    ''' <summary>
    ''' Smtp受信設定
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SmtpReceive() As CSmtpReceive

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' Both children are created here so Copy and Equals can call into them directly. If either
        ' is later set to Nothing, those calls raise NullReferenceException.
        Me.SmtpSend = New CSmtpSend
        Me.SmtpReceive = New CSmtpReceive
    End Sub

    ''' <summary>
    ''' 複製
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Copy() As CNetworkFax
        Dim objAns As New CNetworkFax
        With objAns
            .SmtpSend = Me.SmtpSend.Copy
            .SmtpReceive = Me.SmtpReceive.Copy
        End With
        Return objAns
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
        Dim objOtherValue As CNetworkFax = objInfo
        ' Returns False at the first child whose own Equals reports a difference. A Nothing
        ' argument raises NullReferenceException.
        If Me.SmtpSend.Equals(objOtherValue.SmtpSend) = False Then Return False
        If Me.SmtpReceive.Equals(objOtherValue.SmtpReceive) = False Then Return False
        Return True
    End Function

End Class
End Namespace

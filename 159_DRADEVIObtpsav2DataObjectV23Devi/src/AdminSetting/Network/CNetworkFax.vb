' Groups two nested objects, a CSmtpSend and a CSmtpReceive, for XML serialization; both are
' created with the instance, so neither starts as Nothing. Copy and Equals hand off to those
' objects' own Copy and Equals, sending side first. Equals returns False as soon as the first pair
' differs.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    ''' <summary>
    ''' ネットワークFAXを表すクラス（「管理設定-ネットワーク機能」設定画面用）
    ''' </summary>
    <XmlType(NameSpace:="DataObjectV23.Device.AdminSetting.Network")> _
    Public Class CNetworkFax

        Private mySmtpSend As New CSmtpSend
        Private mySmtpReceive As New CSmtpReceive

#Region " プロパティ "

        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

#End Region

        Public Sub New()
        End Sub

#Region " 機能 "

        Public Function Copy() As CNetworkFax
            Dim result As New CNetworkFax
            With result
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With
            Return result
        End Function

        ''' <summary>
        ''' Typed overload only. A Nothing objInfo, or a nested object of this instance set to
        ''' Nothing, throws NullReferenceException.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                If Me.SmtpSend.Equals(.SmtpSend) = False Then Return False
                If Me.SmtpReceive.Equals(.SmtpReceive) = False Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace

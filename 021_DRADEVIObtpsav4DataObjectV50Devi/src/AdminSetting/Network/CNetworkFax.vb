' Groups an SMTP-send and an SMTP-receive setting object into one serializable unit. Copy
' duplicates both parts and Equals compares them, each through the part's own method.
Option Strict On
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter
Namespace AdminSetting.Network
    <XmlTypeAttribute(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
        ''' <summary>
        ''' Both parts are created up front because Copy and Equals call their methods directly.
        ''' </summary>
        Private mySmtpSend As New CSmtpSend
        Private mySmtpReceive As New CSmtpReceive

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


        Public Function Copy() As CNetworkFax

            Dim copyInstance As CNetworkFax = New CNetworkFax()
            With copyInstance
                .SmtpSend = SmtpSend.Copy()
                .SmtpReceive = SmtpReceive.Copy()

            End With
            Return copyInstance

        End Function

        ''' <summary>
        ''' Returns True only when both parts match by their own Equals. A Nothing argument throws
        ''' NullReferenceException.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            With objInfo
                If SmtpSend.Equals(.SmtpSend) = False Then Return False
                If SmtpReceive.Equals(.SmtpReceive) = False Then Return False

            End With

            Return True

        End Function


    End Class

End Namespace

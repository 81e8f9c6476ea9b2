' Groups the SMTP sending and SMTP receiving settings into one XML-serializable object. The
' constructor creates both nested objects, so Copy and Equals, which call methods on them, work on
' a fresh instance. Copy duplicates each object through its own Copy, and Equals is True only when
' both sub-objects report equal.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    <System.Xml.Serialization.XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

        Sub New()
            mySmtpSend = New CSmtpSend
            mySmtpReceive = New CSmtpReceive
        End Sub

        Public Function Copy() As CNetworkFax
            Dim theInfo As CNetworkFax
            theInfo = New CNetworkFax()
            With theInfo
                .SmtpSend = Me.SmtpSend.Copy()
                .SmtpReceive = Me.SmtpReceive.Copy()
            End With
            Copy = theInfo
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The SmtpReceive check runs only if SmtpSend matches.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                If Not Me.SmtpSend.Equals(.SmtpSend) Then Return False
                If Not Me.SmtpReceive.Equals(.SmtpReceive) Then Return False
            End With
            Return True
        End Function

        Private mySmtpSend As CSmtpSend
        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As CSmtpSend)
                mySmtpSend = value
            End Set
        End Property

        Private mySmtpReceive As CSmtpReceive
        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property
    End Class

End Namespace

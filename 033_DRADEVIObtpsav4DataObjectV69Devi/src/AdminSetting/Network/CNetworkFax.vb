Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' ネットワークFAX設定
    ''' </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NetworkFax")> _
Public Class CNetworkFax
        ''' <summary>
        ''' SMTP送信
        ''' </summary>
        ''' <remarks></remarks>
        Private mySmtpSend As New CSmtpSend()

        ''' <summary>
        ''' SMTP受信
        ''' </summary>
        ''' <remarks></remarks>
        Private mySmtpReceive As New CSmtpReceive()


        ''' <summary>
        ''' SMTP送信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As CSmtpSend)
                mySmtpSend = value
            End Set
        End Property

        ''' <summary>
        ''' SMTP受信
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property

        ''' <summary>
        ''' Constructor
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        '''<summary>
        '''  Create a copy of self.
        '''</summary>
        Public Function Copy() As CNetworkFax
            ' Both sub-settings are copied through their own Copy, so the result shares no
            ' sub-setting object with this instance. A sub-setting set to Nothing makes this
            ' throw.
            Dim objInfo As CNetworkFax = New CNetworkFax()
            With objInfo
                .SmtpSend = SmtpSend.Copy()
                .SmtpReceive = SmtpReceive.Copy()
            End With
            Return objInfo
        End Function

        '''<summary>
        '''  Determines whether the specified CNetworkFax instances are considered equal.
        '''</summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' Equal only when both sub-settings compare equal under their own Equals. objInfo must
            ' not be Nothing.
            With objInfo
                If Not (SmtpSend.Equals(.SmtpSend)) Then Return False
                If Not (SmtpReceive.Equals(.SmtpReceive)) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

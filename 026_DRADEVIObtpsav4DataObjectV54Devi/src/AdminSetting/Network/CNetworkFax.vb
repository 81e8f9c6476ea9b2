' Groups the SMTP send and SMTP receive settings into one record serialized as NetworkFax. The
' constructor creates both parts, and Copy builds a new record from each part's own Copy. Equals
' is True only when both parts' own Equals report a match, checking send first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    ''' <summary>
    ''' NetworkFax情報
    ''' </summary>
    <XmlType("NetworkFax")> _
    Public Class CNetworkFax
#Region "メンバー変数定義"
        Private mySmtpSend As CSmtpSend
        Private mySmtpReceive As CSmtpReceive
#End Region

#Region "To use for XML - Accessors"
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

#Region "Function - Copy"
        ''' <summary>
        ''' New
        ''' </summary>
        Public Sub New()
            ' Both parts are created up front because Copy and Equals call into them without a
            ' Nothing check.
            Me.mySmtpSend = New CSmtpSend
            Me.mySmtpReceive = New CSmtpReceive
        End Sub
        ''' <summary>Copy</summary>
        ''' <returns>.</returns>
        ''' <remarks>CNetworkFax</remarks>
        Public Function Copy() As CNetworkFax
            Dim [myClass] As New CNetworkFax
            With [myClass]
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With
            Return [myClass]
        End Function
        ''' <summary>compares object.</summary>
        ''' <returns>.</returns>
        ''' <remarks>CNetworkFax</remarks>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                ' Send is compared before receive, and a Nothing objInfo throws
                ' NullReferenceException here.
                If Me.SmtpSend.Equals(.SmtpSend) = False Then Return False
                If Me.SmtpReceive.Equals(.SmtpReceive) = False Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace

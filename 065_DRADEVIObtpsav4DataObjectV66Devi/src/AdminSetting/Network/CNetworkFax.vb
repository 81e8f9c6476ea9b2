' Groups the network-fax SMTP send and receive settings under the XML type name NetworkFax, and
' passes copying and comparison to the two nested Parameter objects.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    ''' <summary>ネットワークFAX情報</summary>
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

#Region "Property"
        ''' <summary>SMTPサーバー(送信)情報</summary>
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As Parameter.CSmtpSend)
                mySmtpSend = value
            End Set
        End Property
        Private mySmtpSend As New Parameter.CSmtpSend

        ''' <summary>SMTPサーバー(受信)情報</summary>
        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As Parameter.CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property
        Private mySmtpReceive As New Parameter.CSmtpReceive
#End Region

#Region "Copy"
        ''' <summary>データコピー処理</summary>
        Public Function Copy() As CNetworkFax

            ' Both nested objects are replaced with their own Copy results, so the clone does not
            ' share the SmtpSend or SmtpReceive instances with this one.
            Dim objNew As New CNetworkFax

            With objNew
                '送信情報
                .SmtpSend = Me.SmtpSend.Copy
                '受信情報
                .SmtpReceive = Me.SmtpReceive.Copy
            End With
            Return objNew

        End Function
#End Region

#Region "Equals"
        ''' <summary>データ比較処理</summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            ' Returns False at the first nested object that differs. Passing Nothing for objInfo
            ' throws NullReferenceException when SmtpSend is read from it.
            With objInfo
                'SMTPサーバー(送信)情報
                If Not Me.SmtpSend.Equals(.SmtpSend) Then Return False
                'SMTPサーバー(受信)情報
                If Not Me.SmtpReceive.Equals(.SmtpReceive) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace

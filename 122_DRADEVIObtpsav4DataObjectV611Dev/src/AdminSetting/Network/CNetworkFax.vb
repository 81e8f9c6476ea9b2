' Groups the network fax SMTP send and receive settings into one object serialized under the XML
' type name NetworkFax. Copy and Equals delegate entirely to the two nested objects, so the
' duplication and comparison rules live in their classes.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlTypeAttribute("NetworkFax")> _
    Public Class CNetworkFax

#Region "メンバー"

        Private mySmtpSend As New Parameter.CSmtpSend 'nd<SmtpSend>FL010
        Private mySmtpReceive As New Parameter.CSmtpReceive  'nd<SmtpReceive>FL010 

#End Region

#Region "プロパティ"

        ''' <summary>SMTP送信設定</summary>  'nd<SmtpSend>FL010
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As Parameter.CSmtpSend)
                mySmtpSend = value
            End Set
        End Property

        ''' <summary>SMTP受信設定</summary>  'nd<SmtpReceive>FL010
        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As Parameter.CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property

#End Region

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Each nested object is duplicated through its own Copy rather than shared; a nested
        ''' property set to Nothing makes this throw.
        ''' </summary>
        Public Function Copy() As CNetworkFax
            Dim objNew As New CNetworkFax
            With objNew
                .SmtpSend = SmtpSend.Copy       'nd<SmtpSend>FL010
                .SmtpReceive = SmtpReceive.Copy 'nd<SmtpReceive>FL010
            End With
            Return objNew
        End Function

        ''' <summary>
        ''' Typed overload that returns False on the first nested mismatch, checking send before
        ''' receive; objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                If (Not (SmtpSend.Equals(.SmtpSend))) Then Return False    'nd<SmtpSend>FL010
                If (Not (SmtpReceive.Equals(.SmtpReceive))) Then Return False    'nd<SmtpReceive>FL010
            End With
            Return True
        End Function

    End Class
End Namespace

Imports System.Xml.Serialization
Namespace AdminSetting.Network.Parameter
    ''' <summary>
    '''Network/Mail/MailReceive
    '''Parameterの定義(SmtpReceiveDomainFilter)
    ''' </summary>
    <XmlTypeAttribute(TypeName:="DomainFilter")> _
    Public Class CMailReceiveSmtpDomainFilter
#Region "Field"
        Private myAdmissionDomain As CMailReceiveSmtpDomain
        Private myRejectionDomain As CMailReceiveSmtpDomain
#End Region

#Region "Enum"
#End Region

#Region "Property"
        ''' <summary>
        ''' The admission and rejection filters are separate objects of one type, and each has its
        ''' own Enable switch and domain list.
        ''' </summary>
        Public Property AdmissionDomain() As CMailReceiveSmtpDomain
            Get
                Return Me.myAdmissionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                Me.myAdmissionDomain = value
            End Set
        End Property
        '-----------------------------------------------------------------------
        '機能:SMTPドメインフィルタの設定(受信拒否)
        '備考:CMailReceiveSmtpDomain
        '     DOMの値:RejectionDomain
        '-----------------------------------------------------------------------
        Public Property RejectionDomain() As CMailReceiveSmtpDomain
            Get
                Return Me.myRejectionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                Me.myRejectionDomain = value
            End Set
        End Property
#End Region

#Region "Constructor"
        '-----------------------------------------------------------------------
        '機能:コンストラクタ
        '備考:なし
        '-----------------------------------------------------------------------
        Public Sub New()
            ' Both filters start off and empty, never Nothing, as Copy and Equals need.
            Me.myAdmissionDomain = New CMailReceiveSmtpDomain
            Me.myRejectionDomain = New CMailReceiveSmtpDomain
        End Sub
#End Region

#Region "Method"
        '-----------------------------------------------------------------------
        '機能:コピー
        '引数:なし
        '戻値:CMailReceiveSmtpDomainFilter型のオブジェクト
        '-----------------------------------------------------------------------
        Public Function Copy() As CMailReceiveSmtpDomainFilter
            Dim _cDomainFilter As New CMailReceiveSmtpDomainFilter
            With _cDomainFilter
                ' Each side is copied separately, so the copy shares no domain list with this
                ' filter.
                .AdmissionDomain = Me.AdmissionDomain.Copy
                .RejectionDomain = Me.RejectionDomain.Copy
            End With
            Return _cDomainFilter
        End Function
        '-----------------------------------------------------------------------
        '機能:クラスの内容が一致しているかを調べる
        '引数:[IN]objInfo:調べる対象のオブジェクト
        '戻値:一致している場合、true
        '-----------------------------------------------------------------------
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainFilter) As Boolean
            With objInfo
                ' objInfo must be non-Nothing. Both sides must match for True, and the admission
                ' side is checked first.
                If Not Me.AdmissionDomain.Equals(.AdmissionDomain) Then Return False
                If Not Me.RejectionDomain.Equals(.RejectionDomain) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class
End Namespace

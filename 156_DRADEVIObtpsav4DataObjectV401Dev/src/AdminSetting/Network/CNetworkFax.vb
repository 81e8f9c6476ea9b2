' Groups the network fax SMTP send and SMTP receive settings into one object that XmlSerializer
' writes under the type name NetworkFax. Both nested objects are created with the instance. Copy
' clones each one through its own Copy, so the result shares neither object with the source.
' Equals returns True only when both nested Equals calls agree.
Namespace AdminSetting.Network
''' <summary>
''' ネットワークファクス種別
''' </summary>
<System.xml.serialization.XmlTypeAttribute(TypeName:="NetworkFax")> _
Public Class CNetworkFax

#Region "メンバー変数"

    '-------------------------------------------------------------------------------
    ' SMTP送信情報
    '-------------------------------------------------------------------------------
    Private mySmtpSend As New Parameter.CSmtpSend
    ''' <summary>
    ''' SMTP送信情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SmtpSend() As Parameter.CSmtpSend
        Get
            Return mySmtpSend
        End Get
        Set(ByVal value As Parameter.CSmtpSend)
            mySmtpSend = value
        End Set
    End Property

    '-------------------------------------------------------------------------------
    ' SMTP受信情報
    '-------------------------------------------------------------------------------
    Private mySmtpReceive As New Parameter.CSmtpReceive
    ''' <summary>
    ''' SMTP受信情報
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property SmtpReceive() As Parameter.CSmtpReceive
        Get
            Return mySmtpReceive
        End Get
        Set(ByVal value As Parameter.CSmtpReceive)
            mySmtpReceive = value
        End Set
    End Property

#End Region

#Region " Constructor "
    ''' <summary>
    '''  Constructor()
    ''' </summary>
    ''' <remarks></remarks>
    Sub New()
    End Sub
#End Region

#Region " Copy/Equals "
    ''' <summary>
    ''' Copy()
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Copy() As CNetworkFax

        ' The clone starts with its own default nested objects, which are then replaced by copies
        ' of this instance's objects.
        Dim objInfo As New CNetworkFax

        With objInfo
            .SmtpSend = Me.SmtpSend.Copy
            .SmtpReceive = Me.SmtpReceive.Copy
        End With

        Return (objInfo)

    End Function

    ''' <summary>
    ''' Equals()
    ''' </summary>
    ''' <param name="objInfo"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

        With objInfo
            ' Send settings are checked before receive settings. objInfo must not be Nothing, and
            ' neither nested object on this instance may be Nothing.
            If Not Me.SmtpSend.Equals(.SmtpSend) Then Return (False)
            If Not Me.SmtpReceive.Equals(.SmtpReceive) Then Return (False)
        End With

        Return (True)

    End Function
#End Region

End Class
End Namespace

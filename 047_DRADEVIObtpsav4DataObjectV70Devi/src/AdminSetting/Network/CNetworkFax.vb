' Groups the network fax SMTP send and receive settings as two nested parameter objects, which
' XmlSerializer writes under the NetworkFax type name. The constructor creates both objects. Copy
' duplicates each one through its own Copy, and Equals compares them in order and stops at the
' first difference.
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' ----------------------------------------------------------------------------
    ''' <summary>
    ''' NetworkFax
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' Declared    2007/06/19
    ''' </history>
    ''' ----------------------------------------------------------------------------

    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

        Public Sub New()
            ' Both nested objects are created here, so the properties, Copy and Equals never see
            ' Nothing on a fresh instance.
            mySmtpSend = New Parameter.CSmtpSend()
            mySmtpReceive = New Parameter.CSmtpReceive()
        End Sub

#Region " Member Variables "
        Private mySmtpSend As Parameter.CSmtpSend
        Private mySmtpReceive As Parameter.CSmtpReceive
#End Region

#Region " Properties "
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property
#End Region

#Region " 公開メソッド "

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 複製処理。
        ''' </summary>
        ''' <returns>コピーした新しいオブジェクト</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2007/06/19
        ''' </history>
        ''' ----------------------------------------------------------------------------
        Public Function Copy() As CNetworkFax
            Dim objClone As New CNetworkFax()
            ' The clone's constructor has already made new objects. These lines replace them with
            ' copies of the current settings.
            objClone.SmtpSend = SmtpSend.Copy()
            objClone.SmtpReceive = SmtpReceive.Copy()
            Return objClone
        End Function

        ''' ----------------------------------------------------------------------------
        ''' <summary>
        ''' 比較処理。
        ''' </summary>
        ''' <returns>True：等しい False:等しくない</returns>
        ''' <remarks>
        ''' </remarks>
        ''' <history>
        ''' Declared    2007/06/19
        ''' </history>
        ''' ----------------------------------------------------------------------------
        ''' <param name="objInfo">比較対象</param>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' A Nothing argument throws NullReferenceException at the first member access.
            ' SmtpSend is compared before SmtpReceive.
            With objInfo
                If Not SmtpSend.Equals(.SmtpSend) Then Return False
                If Not SmtpReceive.Equals(.SmtpReceive) Then Return False
            End With
            Return True
        End Function

#End Region

    End Class

End Namespace

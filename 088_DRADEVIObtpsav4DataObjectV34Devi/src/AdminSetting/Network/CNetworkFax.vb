' Groups the network fax SMTP send and receive settings into one XML-serializable object that has
' no settings of its own. Copy builds a new instance from each part's Copy. Equals reports a match
' only when both parts' own Equals agree, checking send before receive.
Imports System
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    ' DataObjectV34.Device.AdminSetting.Network.CNetworkFax
    ' 説明 : ネットワーク-ファックス設定
    '       
    ' 備考 : 
    '       
    ' 履歴 : 2009.10.02
    '       
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

#Region "<< Define >>"


#End Region

        ''' <summary>
        ''' Both parts exist from construction, so Copy and Equals can call into them. Assigning
        ''' Nothing through either property makes those calls throw NullReferenceException.
        ''' </summary>
        Private mySmtpSend As New Parameter.CSmtpSend
        Private mySmtpReceive As New Parameter.CSmtpReceive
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
#Region "Function"

        ''' <summary>ネットワーク - ファックス設定をコピーします</summary>
        ''' <returns>コピーしたネットワーク - ファックス設定</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CNetworkFax

            Dim work As New CNetworkFax

            With work
                .SmtpSend = SmtpSend.Copy()
                .SmtpReceive = SmtpReceive.Copy()

            End With

            Return work

        End Function
        ''' <summary>
        ''' ネットワーク - ファックス設定の比較
        ''' </summary>
        ''' <param name="objInfo">比較するネットワーク - ファックス設定</param>
        ''' <returns>True:一致,False:不一致</returns>
        ''' <remarks></remarks>
        Public Function [Equals](ByVal objInfo As CNetworkFax) As Boolean

            ' objInfo must not be Nothing. A mismatch in the send part returns False without
            ' comparing the receive part.
            With objInfo
                If Not SmtpSend.Equals(.SmtpSend) Then
                    Return False
                End If
                If Not SmtpReceive.Equals(.SmtpReceive) Then
                    Return False
                End If
            End With

            Return True

        End Function
#End Region


    End Class
End Namespace

' Groups the network fax SMTP send and receive settings. Each is a Parameter object created with
' the instance, so neither starts as Nothing. Copy builds a new instance from the two nested Copy
' results. Equals returns True only when both nested Equals calls return True.
Imports System
Imports System.Xml.Serialization

Namespace AdminSetting.Network
    ''' <summary>
    ''' Networkファクスデータクラス
    ''' </summary>
    <XmlType(TypeName:="NetworkFax")> Public Class CNetworkFax

        Private mySmtpSend As New Parameter.CSmtpSend
        ''' <summary>SmtpSend情報を指定します</summary>
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Private mySmtpReceive As New Parameter.CSmtpReceive
        ''' <summary>SmtpReceive情報を指定します</summary>
        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' データのコピーを行います
        ''' </summary>
        ''' <returns>コピーされたデータ</returns>
        ''' <remarks>各変数のコピーは各プロパティで行います。</remarks>
        Public Function Copy() As CNetworkFax

            Dim objNew As New CNetworkFax()

            With objNew
                ' The new instance receives nested copies rather than this instance's objects, so
                ' later edits to one side do not pass through these references.
                .SmtpSend = Me.SmtpSend.Copy()
                .SmtpReceive = Me.SmtpReceive.Copy()
            End With

            Return objNew


        End Function

        ''' <summary>
        ''' データの比較を行います
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True(一致) / False(不一致)</returns>
        ''' <remarks>各変数の比較をに各プロパティで行います。</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            With objInfo
                ' objInfo must not be Nothing. OrElse skips the receive comparison once the send
                ' settings differ.
                If Me.SmtpSend.Equals(.SmtpSend) = False OrElse Me.SmtpReceive.Equals(.SmtpReceive) = False Then
                    Return False
                End If
            End With

            Return True

        End Function

    End Class
End Namespace

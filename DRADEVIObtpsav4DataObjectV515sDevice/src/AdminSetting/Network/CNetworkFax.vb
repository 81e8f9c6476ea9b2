' Groups the send-side and receive-side SMTP settings for network fax into one object, serialized
' under the type name NetworkFax. The constructor creates both parts. Copy duplicates each part
' through its own Copy method, and Equals returns True only when both parts report equal.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Network.Parameter


Namespace AdminSetting.Network


    ''' <summary>
    ''' ネットワークファックス 設定を表すクラス
    ''' </summary>
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

        ''' <summary>
        ''' SMTPサーバー（インターネットFAX送信） 情報
        ''' </summary>
        Private mySmtpSend As CSmtpSend
        ''' <summary>
        ''' SMTPサーバー（インターネットFAX受信） 情報
        ''' </summary>
        Private mySmtpReceive As CSmtpReceive

        ''' <summary>
        ''' SMTPサーバー（インターネットFAX送信） プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>SMTPサーバー（インターネットFAX送信）</returns>
        ''' <remarks>SMTPサーバー（インターネットFAX送信） プロパティー</remarks>
        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property
        ''' <summary>
        ''' SMTPサーバー（インターネットFAX受信） プロパティー
        ''' </summary>
        ''' <value>新しい値</value>
        ''' <returns>SMTPサーバー（インターネットFAX受信）</returns>
        ''' <remarks>SMTPサーバー（インターネットFAX受信） プロパティー</remarks>
        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

        ''' <summary>
        ''' CNetworkFaxクラスのインスタンスを新しく生成す
        ''' </summary>
        ''' <remarks>CNetworkFaxクラスのインスタンスを新しく生成す</remarks>
        Public Sub New()
            ' Both parts exist from construction so Copy and Equals can call them directly.
            ' Setting either property to Nothing makes those calls throw NullReferenceException.
            mySmtpSend = New CSmtpSend
            mySmtpReceive = New CSmtpReceive
        End Sub

        ''' <summary>
        ''' インスタンス内のプロパティの内容で同じ値を持つ CNetworkFaxの新しいインスタンスを作成します
        ''' </summary>
        ''' <returns>新しいインスタンス</returns>
        ''' <remarks> インスタンス内のプロパティの内容で同じ値を持つ CNetworkFaxの新しいインスタンスを作成します</remarks>
        Public Function Copy() As CNetworkFax
            Dim objNetwork As New CNetworkFax
            With objNetwork
                ' Each part goes through its own Copy rather than being assigned, so the copy
                ' shares the source's part objects only if those methods return them.
                .SmtpSend = SmtpSend.Copy
                .SmtpReceive = SmtpReceive.Copy

            End With
            Return objNetwork
        End Function


        ''' <summary>
        ''' 比較
        ''' </summary>
        ''' <param name="objInfo">比較対象オブジェクト</param>
        ''' <returns>True:同じインスタンス False:異なるインスタンス</returns>
        ''' <remarks>比較</remarks>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' objInfo must not be Nothing. The send side is checked first, and a mismatch there
            ' returns False without looking at the receive side.
            With objInfo
                If SmtpSend.Equals(.SmtpSend) = False Then
                    Return False
                End If
                If SmtpReceive.Equals(.SmtpReceive) = False Then
                    Return False
                End If

            End With
            ' Reached only when both parts have compared equal.
            Return True
        End Function

    End Class

End Namespace

' Groups the SMTP send and SMTP receive settings for XmlSerializer under the type name NetworkFax.
' Copy and Equals hand each part to its own Copy and Equals.
Namespace AdminSetting.Network
    ''' <summary> クラス                </summary>
    <System.Xml.Serialization.XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

#Region " 変数宣言 "
        ''' <summary>通信プロトコル</summary>
        Private mySmtpSend As New Parameter.CSmtpSend
        ''' <summary>
        ''' Both parts are created along with the object, so a fresh instance holds both of them.
        ''' </summary>
        Private mySmtpReceive As New Parameter.CSmtpReceive

#End Region

#Region "プロパティ"
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return Me.mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                Me.mySmtpSend = Value
            End Set
        End Property
        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return Me.mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                Me.mySmtpReceive = Value
            End Set
        End Property

#End Region

#Region "メソッド"
        ''' <summary>コンストラクタ</summary>
        Public Sub New()

        End Sub
        Public Function Copy() As CNetworkFax
            Dim newObj As New CNetworkFax
            With newObj
                ' Copies each part through its own Copy rather than sharing the reference.
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With
            Return newObj
        End Function

        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' Returns False as soon as the send part differs, without checking the receive part;
            ' objInfo must not be Nothing.
            With objInfo
                If Not Me.SmtpSend.Equals(.SmtpSend) Then Return False
                If Not Me.SmtpReceive.Equals(.SmtpReceive) Then Return False
            End With
            Return True
        End Function

#End Region


    End Class

End Namespace

' Groups the network-fax send and receive settings into one XML-serializable object holding a
' CSmtpSend and a CSmtpReceive child. Copy and Equals do no work of their own beyond calling the
' same-named methods on each child, so their behaviour depends entirely on those child classes.
Imports System
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network

    '''Network Fax設定用情報オブジェクト
    <XmlType(Namespace:="DataObjectV32.Device.AdminSetting.Network")> _
    Public Class CNetworkFax

        '----メンバ変数------------------------------------------------------------------
        Private mySmtpSend As New CSmtpSend
        ''' <summary>
        ''' Both children are created with the object. Copy and Equals can therefore call into them
        ''' without a Nothing check, unless a caller assigns Nothing through a setter.
        ''' </summary>
        Private mySmtpReceive As New CSmtpReceive

        '----定数------------------------------------------------------------------------

        '定数の追加

        '----Public---------------------------------------------------------------------
        ''' <summary>
        ''' SMTP設定
        ''' </summary>
        Public Property SmtpSend() As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        ''' <summary>
        ''' メール設定
        ''' </summary>
        ''' <value></value>
        Public Property SmtpReceive() As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property


        '----Functions------------------------------------------------------------------
        ''' <summary>
        ''' オブジェクトをコピーする
        ''' </summary>
        ''' <returns>コピーしたオブジェクト</returns>
        Public Function Copy() As CNetworkFax
            ' Fills a new instance with the children's own copies instead of the current
            ' references.
            Dim ret As New CNetworkFax
            With ret
                .SmtpSend = SmtpSend.Copy
                .SmtpReceive = SmtpReceive.Copy

            End With
            Return ret
        End Function

        ''' <summary>
        ''' オブジェクトを比較する
        ''' </summary>
        ''' <param name="objInfo">このオブジェクトと比較するオブジェクト</param>
        ''' <returns>比較結果</returns>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            ' Returns False as soon as the send settings differ, so the receive settings are only
            ' compared when the send settings match. A Nothing argument raises
            ' NullReferenceException on the first member access.
            With objInfo
                If SmtpSend.Equals(.SmtpSend) = False Then Return False
                If SmtpReceive.Equals(.SmtpReceive) = False Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace

' Groups the network-fax SMTP settings as two child objects, one for sending and one for
' receiving. Copy builds a new instance from each child's own Copy. Equals returns True only when
' the Equals of both children does.
Imports System
Imports System.Xml.Serialization
Imports CommonXml = DRADEVIO.bt.psa.v4.DataObjectV61.Common.Util.XmlDataProvider


Namespace AdminSetting.Network

    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
        ''' <summary>
        ''' Both children start as new objects, so Copy and Equals on a fresh instance do not meet
        ''' Nothing.
        ''' </summary>
        Private mySmtpSend As New Parameter.CSmtpSend
        Private mySmtpReceive As New Parameter.CSmtpReceive

        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As Parameter.CSmtpSend)
                mySmtpSend = value
            End Set
        End Property

        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As Parameter.CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property

        Public Function Copy() As CNetworkFax
            Dim objTarget As New CNetworkFax

            With objTarget
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With

            Return objTarget
        End Function

        '===========================================================================
        '== メソッド名   : Equals
        '== 処理概要     : 比較する(MyClass 同士)
        '== 引  数       : なし
        '== 返  値       : True:一致 False:不一致
        '== 備  考       : インスタンスがNULL場合、例外を送出する
        '===========================================================================
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            ' The send settings are compared first, and a difference there returns False without
            ' comparing the receive settings.
            With objInfo
                If Not (Me.SmtpSend.Equals(.SmtpSend)) = True Then Return False
                If Not (Me.SmtpReceive.Equals(.SmtpReceive)) = True Then Return False
            End With

            Return True
        End Function
    End Class
End Namespace

' Groups the two SMTP settings objects, one for sending and one for receiving, under the XML type
' name "NetworkFax". The constructor creates both. Copy and Equals pass straight to the children's
' own Copy and Equals, so this class keeps no state of its own.
Option Strict Off
Option Explicit On 

Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

        Private mySmtpSend As CSmtpSend
        Private mySmtpReceive As CSmtpReceive


        Public Property SmtpSend() As CSmtpSend
            Get
                SmtpSend = mySmtpSend
            End Get
            Set(ByVal Value As CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property

        Public Property SmtpReceive() As CSmtpReceive
            Get
                SmtpReceive = mySmtpReceive
            End Get
            Set(ByVal Value As CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property

        Public Sub New()
            mySmtpSend = New CSmtpSend
            mySmtpReceive = New CSmtpReceive

        End Sub

        ''' <summary>
        ''' Returns a new instance whose two children are the results of the children's own Copy,
        ''' not shared references.
        ''' </summary>
        Public Function Copy() As CNetworkFax
            Dim objInfo As CNetworkFax
            Dim bufNetworkFax As CNetworkFax

            objInfo = New CNetworkFax

            bufNetworkFax = objInfo

            'ＮｅｔｗｏｒｋＦａｘ
            With bufNetworkFax
                .SmtpSend = SmtpSend.Copy()
                .SmtpReceive = SmtpReceive.Copy()
            End With

            Return objInfo
        End Function


        ''' <summary>
        ''' Needs objInfo to be non-Nothing. It returns False as soon as either child's Equals
        ''' reports a difference.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            Dim buf As CNetworkFax

            buf = objInfo

            'ＮｅｔｗｏｒｋＦａｘ
            If Not SmtpSend.Equals(buf.SmtpSend) Then Return False
            If Not SmtpReceive.Equals(buf.SmtpReceive) Then Return False

            buf = Nothing

            Return True
        End Function

    End Class
End Namespace

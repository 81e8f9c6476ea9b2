' Holds the network fax settings as two parts, a Parameter.CSmtpSend and a Parameter.CSmtpReceive,
' which XmlSerializer writes under the type name NetworkFax. Copy builds a new instance from each
' part's own Copy, and Equals compares the parts with their own Equals.
Imports System.Xml.Serialization
Namespace AdminSetting.Network
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
#Region "Properties"
        Private mySmtpSend As New Parameter.CSmtpSend
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return Me.mySmtpSend
            End Get
            Set(ByVal value As Parameter.CSmtpSend)
                Me.mySmtpSend = value
            End Set
        End Property
        Private mySmtpReceive As New Parameter.CSmtpReceive
        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return Me.mySmtpReceive
            End Get
            Set(ByVal value As Parameter.CSmtpReceive)
                Me.mySmtpReceive = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()

        End Sub
#End Region

#Region "Function"
        ''' <summary>
        ''' Each part is set from its own Copy call instead of the current reference.
        ''' </summary>
        Public Function Copy() As CNetworkFax
            Dim obj As New CNetworkFax
            With obj
                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy
            End With
            Return obj
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, since its parts are read without a check. The first unequal
        ''' part returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                If Not Me.SmtpSend.Equals(.SmtpSend) Then Return False
                If Not Me.SmtpReceive.Equals(.SmtpReceive) Then Return False
            End With
            Return True
        End Function
#End Region

    End Class
End Namespace

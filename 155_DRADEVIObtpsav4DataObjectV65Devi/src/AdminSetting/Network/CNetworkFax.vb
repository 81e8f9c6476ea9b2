' Groups the SMTP send and receive settings for network fax into one XML-serializable object named
' NetworkFax. The constructor creates both parts, Copy clones each through its own Copy, and
' Equals returns True only when both parts report equal, checking SmtpSend first.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Network.Parameter

Namespace AdminSetting.Network
    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax

        Private mySmtpSend As CSmtpSend
        Private mySmtpReceive As CSmtpReceive

#Region "Property"

        Public Property SmtpSend As CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal value As CSmtpSend)
                mySmtpSend = value
            End Set
        End Property

        Public Property SmtpReceive As CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal value As CSmtpReceive)
                mySmtpReceive = value
            End Set
        End Property

#End Region

        Sub New()
            mySmtpSend = New CSmtpSend
            mySmtpReceive = New CSmtpReceive
        End Sub

        ''' <summary>
        ''' Deep copy: the two nested objects are cloned rather than shared, so the copy can be
        ''' edited independently.
        ''' </summary>
        Public Function Copy() As CNetworkFax

            Dim objCopy As New CNetworkFax
            With objCopy

                .SmtpSend = Me.SmtpSend.Copy
                .SmtpReceive = Me.SmtpReceive.Copy

            End With
            Return objCopy
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing, and Me's two parts must be non-null, as the constructor
        ''' leaves them.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean

            With objInfo
                If Me.SmtpSend.Equals(.SmtpSend) = False Then
                    Return False
                End If
                If Me.SmtpReceive.Equals(.SmtpReceive) = False Then
                    Return False
                End If

            End With
            Return True

        End Function


    End Class
End Namespace

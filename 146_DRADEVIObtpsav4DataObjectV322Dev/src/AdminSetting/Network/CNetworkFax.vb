' Groups the SMTP send and receive parameter objects into one XML element named NetworkFax. Copy
' and Equals have no logic of their own: each hands off to the two nested objects' Copy and
' Equals.
Imports System.Xml.Serialization

Namespace AdminSetting.Network

    <XmlType(TypeName:="NetworkFax")> _
    Public Class CNetworkFax
        Public Property SmtpSend() As Parameter.CSmtpSend
            Get
                Return mySmtpSend
            End Get
            Set(ByVal Value As Parameter.CSmtpSend)
                mySmtpSend = Value
            End Set
        End Property
        ''' <summary>
        ''' Both objects are created up front so Copy and Equals can call into them on a new
        ''' instance.
        ''' </summary>
        Private mySmtpSend As Parameter.CSmtpSend = New Parameter.CSmtpSend

        Public Property SmtpReceive() As Parameter.CSmtpReceive
            Get
                Return mySmtpReceive
            End Get
            Set(ByVal Value As Parameter.CSmtpReceive)
                mySmtpReceive = Value
            End Set
        End Property
        Private mySmtpReceive As Parameter.CSmtpReceive = New Parameter.CSmtpReceive

        Public Function Copy() As CNetworkFax
            Dim objCopy As New CNetworkFax

            With objCopy
                .SmtpSend = Me.SmtpSend.Copy()
                .SmtpReceive = Me.SmtpReceive.Copy()
            End With

            Return objCopy
        End Function

        ''' <summary>
        ''' Returns False at the first nested object that differs; objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CNetworkFax) As Boolean
            With objInfo
                If Not Me.SmtpSend.Equals(.SmtpSend) Then
                    Return False
                End If

                If Not Me.SmtpReceive.Equals(.SmtpReceive) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

End Namespace

' Pairs two independent domain lists, one for admission and one for rejection, each with its own
' on/off switch and entries. The constructor creates both, so Copy and Equals can call into them
' without checks. Copy duplicates each through CMailReceiveSmtpDomain.Copy, and Equals requires
' both halves to match, checking admission first.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter

    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CMailReceiveSmtpDomainFilter
        Private myAdmissionDomain As CMailReceiveSmtpDomain
        Private myRejectionDomain As CMailReceiveSmtpDomain

        Public Sub New()
            myAdmissionDomain = New CMailReceiveSmtpDomain
            myRejectionDomain = New CMailReceiveSmtpDomain
        End Sub

        Public Property AdmissionDomain() As CMailReceiveSmtpDomain
            Get
                Return myAdmissionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                myAdmissionDomain = value
            End Set
        End Property

        Public Property RejectionDomain() As CMailReceiveSmtpDomain
            Get
                Return myRejectionDomain
            End Get
            Set(ByVal value As CMailReceiveSmtpDomain)
                myRejectionDomain = value
            End Set
        End Property

        Public Function Copy() As CMailReceiveSmtpDomainFilter
            Dim tmp As New CMailReceiveSmtpDomainFilter
            With tmp
                ' Copying each domain rather than assigning it keeps the new filter from sharing
                ' lists with the source.
                .AdmissionDomain = Me.AdmissionDomain.Copy
                .RejectionDomain = Me.RejectionDomain.Copy
            End With
            Return tmp
        End Function

        ''' <summary>
        ''' objInfo must be non-Nothing, and so must both of its domains, because each is passed
        ''' straight to CMailReceiveSmtpDomain.Equals, which reads its fields.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CMailReceiveSmtpDomainFilter) As Boolean
            With CType(objInfo, CMailReceiveSmtpDomainFilter)
                If Me.AdmissionDomain.Equals(.AdmissionDomain) = False Then
                    Return False
                End If
                If Me.RejectionDomain.Equals(.RejectionDomain) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace

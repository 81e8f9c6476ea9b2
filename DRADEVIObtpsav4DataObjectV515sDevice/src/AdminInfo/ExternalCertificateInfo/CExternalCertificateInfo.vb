' Describes one external certificate by its id, issuer and subject strings and two CValidDate
' values that mark the start and end of its validity. Copy creates a fresh instance and calls
' CValidDate.Copy for both dates, so the copy shares no mutable state with the source. Equals
' checks the five members in declaration order and returns False at the first difference.
Imports System.Xml.Serialization


Namespace AdminInfo.ExternalCertificateInfo

    <XmlType(Namespace:="DataObjectV515s.Device.AdminInfo.ExternalCertificateInfo")> _
    Public Class CExternalCertificateInfo
        Private myCertId As String = ""
        Private myIssuer As String = ""
        Private mySubject As String = ""
        ''' <summary>
        ''' Both dates start as new CValidDate objects so that Copy and Equals can call into them on
        ''' an instance that was never filled in.
        ''' </summary>
        Private myValidStart As CValidDate = New CValidDate
        Private myValidEnd As CValidDate = New CValidDate

        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal value As String)
                myCertId = value
            End Set
        End Property

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property

        ''' <summary>
        ''' ElementName fixes the XML element names as ValidStart and ValidEnd, so renaming the
        ''' properties will not change the serialized form.
        ''' </summary>
        <XmlElement(ElementName:="ValidStart")> _
        Public Property ValidStart() As CValidDate
            Get
                Return myValidStart
            End Get
            Set(ByVal value As CValidDate)
                myValidStart = value
            End Set
        End Property

        <XmlElement(ElementName:="ValidEnd")> _
        Public Property ValidEnd() As CValidDate
            Get
                Return myValidEnd
            End Get
            Set(ByVal value As CValidDate)
                myValidEnd = value
            End Set
        End Property

        Public Sub New()

        End Sub

        Public Function Copy() As CExternalCertificateInfo
            Dim objNewInfo As New CExternalCertificateInfo

            With objNewInfo
                .CertId = Me.CertId
                .Issuer = Me.Issuer
                .Subject = Me.Subject
                .ValidStart = Me.ValidStart.Copy
                .ValidEnd = Me.ValidEnd.Copy
            End With

            Return objNewInfo
        End Function

        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfo) As Boolean

            ' objInfo must not be Nothing; the date checks go through CValidDate.Equals, which
            ' compares the six parts as text.
            With objInfo
                'CertId
                If Me.CertId.Equals(.CertId) = False Then Return False

                'Issuer
                If Me.Issuer.Equals(.Issuer) = False Then Return False

                'Subject
                If Me.Subject.Equals(.Subject) = False Then Return False

                'ValidStart
                If Me.ValidStart.Equals(.ValidStart) = False Then Return False

                'ValidEnd
                If Me.ValidEnd.Equals(.ValidEnd) = False Then Return False

            End With

            Return True
        End Function

    End Class

End Namespace

' Holds the fields of a certificate as plain strings, plus two nested objects for validity and
' subject public key info, in a shape XmlSerializer can write and read. Every string field starts
' as an empty string and each nested object starts as a new instance, so a fresh object can be
' copied and compared without null checks as long as no property is set to Nothing. Copy rebuilds
' a new object field by field, and Equals walks the same fields in the same order, stopping at the
' first difference.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV611.Device.AdminInfo.Certificate

Namespace AdminInfo
    <XmlType(Namespace:="DataObjectV611.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        ''' <summary>
        ''' The empty-string defaults keep the String.Equals calls in Equals from meeting Nothing on
        ''' this side; a setter given Nothing undoes that.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' The two nested members are objects rather than strings, so Copy and Equals delegate to
        ''' their own Copy and Equals instead of assigning or comparing them directly.
        ''' </summary>
        Private myValidity As New CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""

        Public Property Version As String
            Get
                Return myVersion
            End Get
            Set(value As String)
                myVersion = value
            End Set
        End Property

        Public Property SerialNumber As String
            Get
                Return mySerialNumber
            End Get
            Set(value As String)
                mySerialNumber = value
            End Set
        End Property


        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set(value As String)
                mySignature = value
            End Set
        End Property

        Public Property Issuer As String
            Get
                Return myIssuer
            End Get
            Set(value As String)
                myIssuer = value
            End Set
        End Property

        Public Property Validity As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(value As CCertificateInfValidity)
                myValidity = value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return mySubject
            End Get
            Set(value As String)
                mySubject = value
            End Set
        End Property

        Public Property SubjectPublicKeyInfo As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property

        Public Property SignatureAlgorithm As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(value As String)
                mySignatureAlgorithm = value
            End Set
        End Property

        Public Property SignatureValue As String
            Get
                Return mySignatureValue
            End Get
            Set(value As String)
                mySignatureValue = value
            End Set
        End Property


        Public Sub New()

        End Sub

        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf
            With objInfo
                ' Strings are immutable, so giving the new object the same string reference is
                ' enough for these fields.
                .Version = Version
                .SerialNumber = SerialNumber
                .Signature = Signature
                .Issuer = Issuer
                ' Validity and SubjectPublicKeyInfo go through their own Copy rather than being
                ' assigned, unlike the string fields around them.
                .Validity = Validity.Copy
                .Subject = Subject
                .SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = SignatureAlgorithm
                .SignatureValue = SignatureValue
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' String comparison here is ordinal and case-sensitive, so an Issuer of "CN=a" does not
        ''' equal "CN=A"; objInfo must not be Nothing, and the order of the checks decides only
        ''' which field ends the test first, not the result.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                If Not Version.Equals(.Version) Then
                    Return False
                End If
                If Not SerialNumber.Equals(.SerialNumber) Then
                    Return False
                End If
                If Not Signature.Equals(.Signature) Then
                    Return False
                End If
                If Not Issuer.Equals(.Issuer) Then
                    Return False
                End If
                If Not Validity.Equals(.Validity) Then
                    Return False
                End If
                If Not Subject.Equals(.Subject) Then
                    Return False
                End If
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then
                    Return False
                End If
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then
                    Return False
                End If
                If Not SignatureValue.Equals(.SignatureValue) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace

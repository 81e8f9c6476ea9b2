' Carries certificate fields as seven strings plus two nested objects, CCertificateInfValidity and
' CSubjectPublicKeyInfo, in a shape XmlSerializer can read and write. Every string starts as an
' empty string and both nested objects are created up front, so Copy and equals work on a newly
' built instance. Copy passes the string references across, which is enough because .NET strings
' are immutable, and calls Copy on the two nested objects. equals walks the same nine members in
' the same order.
Imports System
Imports System.Xml
Imports System.Xml.Serialization
Imports DRADEVIO.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminInfo.Certificate


Namespace AdminInfo
<Xml.Serialization.XmlType(Namespace:="DataObjectV65.Device.AdminInfo")> _
Public Class CTbsCertificateInf

#Region " Member "
    ''' <summary>
    ''' Empty rather than Nothing so the String.Equals calls in equals have an instance to run on; a
    ''' property later set to Nothing makes that call throw NullReferenceException.
    ''' </summary>
    Private myVersion As String = ""
    Private mySerialNumber As String = ""
    Private mySignature As String = ""
    Private myIssuer As String = ""
    Private myValidity As New CCertificateInfValidity
    Private mySubject As String = ""
    Private mySubjectPublicKeyInfo As New CSubjectPublicKeyInfo
    Private mySignatureAlgorithm As String = ""
    Private mySignatureValue As String = ""
#End Region

#Region " Property "
    Public Property Version() As String
        Get
            Return myVersion
        End Get
        Set(ByVal Value As String)
            myVersion = Value
        End Set
    End Property

    Public Property SerialNumber() As String
        Get
            Return mySerialNumber
        End Get
        Set(ByVal Value As String)
            mySerialNumber = Value
        End Set
    End Property

    Public Property Signature() As String
        Get
            Return mySignature
        End Get
        Set(ByVal Value As String)
            mySignature = Value
        End Set
    End Property

    Public Property Issuer() As String
        Get
            Return myIssuer
        End Get
        Set(ByVal Value As String)
            myIssuer = Value
        End Set
    End Property

    Public Property Validity() As CCertificateInfValidity
        Get
            Return myValidity
        End Get
        Set(ByVal Value As CCertificateInfValidity)
            myValidity = Value
        End Set
    End Property

    Public Property Subject() As String
        Get
            Return mySubject
        End Get
        Set(ByVal Value As String)
            mySubject = Value
        End Set
    End Property

    Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
        Get
            Return mySubjectPublicKeyInfo
        End Get
        Set(ByVal Value As CSubjectPublicKeyInfo)
            mySubjectPublicKeyInfo = Value
        End Set
    End Property

    Public Property SignatureAlgorithm() As String
        Get
            Return mySignatureAlgorithm
        End Get
        Set(ByVal Value As String)
            mySignatureAlgorithm = Value
        End Set
    End Property

    Public Property SignatureValue() As String
        Get
            Return mySignatureValue
        End Get
        Set(ByVal Value As String)
            mySignatureValue = Value
        End Set
    End Property
#End Region

#Region " Constructor "
    Public Sub New()
    End Sub
#End Region

#Region " Copy Method "
    Public Function Copy() As CTbsCertificateInf
        Dim objCopy As New CTbsCertificateInf
        With objCopy
            .Version = Me.Version
            .SerialNumber = Me.SerialNumber
            .Signature = Me.Signature
            .Issuer = Me.Issuer
            ' Only Validity and SubjectPublicKeyInfo are objects that can be changed in place, so
            ' only they go through Copy; the strings around them can be shared with Me.
            .Validity = Me.Validity.Copy
            .Subject = Me.Subject
            .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
            .SignatureAlgorithm = Me.SignatureAlgorithm
            .SignatureValue = Me.SignatureValue
        End With
        Return objCopy
    End Function
#End Region

#Region " Equals method "
    ''' <summary>
    ''' Checks nine members in declaration order and returns False at the first difference. The
    ''' string members use String.Equals, an ordinal case-sensitive comparison, so "ABC" and "abc"
    ''' differ. objInfo must not be Nothing.
    ''' </summary>
    Public Overloads Function equals(ByVal objInfo As CTbsCertificateInf) As Boolean
        With objInfo
            If Not Me.Version.Equals(.Version) Then Return False
            If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
            If Not Me.Signature.Equals(.Signature) Then Return False
            If Not Me.Issuer.Equals(.Issuer) Then Return False
            ' Which comparison runs depends on CCopy-free types: if CCertificateInfValidity
            ' neither overloads nor overrides Equals, only the very same instance matches here.
            If Not Me.Validity.Equals(.Validity) Then Return False
            If Not Me.Subject.Equals(.Subject) Then Return False
            If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
            If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
            If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
        End With
        Return True
    End Function
#End Region

End Class
End Namespace

' Holds the parts of a certificate description as text, plus a validity object and a public key
' info object, for XML serialization under the AdminInfo namespace. The constructor sets every
' string to an empty string and both objects to new instances. Copy and Equals depend on those
' defaults because they call members on each of Me's values without null checks. Copy shares the
' strings, which is enough because .NET strings are immutable, and clones the two nested objects
' through their own Copy. Equals compares all nine members in declaration order and stops at the
' first mismatch.
#Region " Option Statements "

Option Strict On
Option Explicit On

#End Region

#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV61.Device.AdminInfo.Certificate

#End Region

Namespace AdminInfo
	''' <summary>
	''' [クラス] 
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType([Namespace]:="DataObjectV61.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

        ''' <summary>
        ''' Every string member is stored exactly as assigned; no parsing or format checking happens
        ''' in this class.
        ''' </summary>
        Private myVersion As String
        Private mySerialNumber As String
        Private mySignature As String
        Private myIssuer As String
        ''' <summary>
        ''' The validity and public key info members are the only ones that Copy clones rather than
        ''' shares.
        ''' </summary>
        Private myValidity As CCertificateInfValidity
        Private mySubject As String
        Private mySubjectPublicKeyInfo As CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String
        Private mySignatureValue As String

        ''' <summary>
        ''' version
        ''' </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property
        ''' <summary>
        ''' serialNumber
        ''' </summary>
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property
        ''' <summary>
        ''' signature
        ''' </summary>
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property
        ''' <summary>
        ''' issuer
        ''' </summary>
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property
        ''' <summary>
        ''' validity period
        ''' </summary>
        Public Property Validity() As CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As CCertificateInfValidity)
                myValidity = Value
            End Set
        End Property
        ''' <summary>
        ''' subject
        ''' </summary>
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property
        ''' <summary>
        ''' Public key information
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property
        ''' <summary>
        ''' Signing algorithm
        ''' </summary>
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property
        ''' <summary>
        ''' Signature value
        ''' </summary>
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property
        Public Sub New()
            ' Equals and Copy need each of Me's members to be non-Nothing, and these defaults
            ' provide that until a setter stores Nothing.
            Me.myVersion = ""
            Me.mySerialNumber = ""
            Me.mySignature = ""
            Me.myIssuer = ""
            Me.myValidity = New CCertificateInfValidity
            Me.mySubject = ""
            Me.mySubjectPublicKeyInfo = New CSubjectPublicKeyInfo
            Me.mySignatureAlgorithm = ""
            Me.mySignatureValue = ""
        End Sub
        ''' <summary>
        ''' [関数] 
        ''' インスタンスのコピーを返します。(ディープコピー)
        ''' </summary>
        ''' <returns>CTbsCertificateInfクラス(ディープコピーインスタンス)</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CTbsCertificateInf
            Dim oInstance As New CTbsCertificateInf
            With oInstance
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Validity and SubjectPublicKeyInfo are cloned through their own Copy so the new
                ' instance does not share those objects. The string assignments around them share
                ' references, which is harmless because a string cannot be changed in place.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return oInstance
        End Function
        ''' <summary>
        ''' [関数] 
        ''' インスタンスの同値性を判定します。
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>true:等しい</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' objInfo must not be Nothing. The string comparisons use String.Equals, which is
            ' ordinal and case-sensitive, so "Abc" does not equal "abc". If objInfo holds Nothing
            ' in a string member, that comparison returns False rather than throwing.
            With objInfo
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                ' The nested objects are compared through their own Equals, with objInfo's member
                ' passed as the argument.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.Subject.Equals(.Subject) Then Return False
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            Return True
        End Function
    End Class

End Namespace

' Carries a certificate's version, serial number, signature, issuer, subject and signature
' algorithm and value as text, with the validity period and the subject public key held in
' CCertificateInfValidity and CSubjectPublicKeyInfo objects. XmlSerializer maps it under the
' DataObjectV30B.Device.AdminInfo namespace. Copy shares the seven strings and asks the two nested
' objects for their own copies. Equals checks the same nine members in the same order, using
' String.Equals for text and the nested types' Equals for the two objects.
Imports System.Xml.Serialization
Namespace AdminInfo

    <XmlType(Namespace:="DataObjectV30B.Device.AdminInfo")> _
    Public Class CTbsCertificateInf
        ''' <summary>
        ''' Every string field starts as an empty string rather than Nothing, so the String.Equals
        ''' calls in Equals can run on a new instance without a NullReferenceException.
        ''' </summary>
        Private myVersion As String = ""
        Private mySerialNumber As String = ""
        Private mySignature As String = ""
        Private myIssuer As String = ""
        ''' <summary>
        ''' The two object fields start as new instances so that Copy can call their Copy methods on
        ''' a freshly built object.
        ''' </summary>
        Private myValidity As New Certificate.CCertificateInfValidity
        Private mySubject As String = ""
        Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
        Private mySignatureAlgorithm As String = ""
        Private mySignatureValue As String = ""


        Public Property Version As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        Public Property SerialNumber As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal Value As String)
                mySerialNumber = Value
            End Set
        End Property

        Public Property Signature As String
            Get
                Return mySignature
            End Get
            Set(ByVal Value As String)
                mySignature = Value
            End Set
        End Property

        Public Property Issuer As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property

        Public Property Validity As Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal Value As Certificate.CCertificateInfValidity)
                myValidity = Value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property

        Public Property SubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = Value
            End Set
        End Property

        Public Property SignatureAlgorithm As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal Value As String)
                mySignatureAlgorithm = Value
            End Set
        End Property

        Public Property SignatureValue As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal Value As String)
                mySignatureValue = Value
            End Set
        End Property

        '********************************************************************************
        'Function parameters:CTbsCertificateInf.Copy()
        '   Return Type :  CTbsCertificateInf
        '   Comment:copy the TbsCertificate information
        '   date:        201011
        '********************************************************************************
        Public Function Copy() As CTbsCertificateInf
            ' The new instance's default Validity and SubjectPublicKeyInfo objects are thrown away
            ' when the copies below are assigned.
            Dim _Info As New CTbsCertificateInf
            With _Info
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                ' Only Validity and SubjectPublicKeyInfo need Copy calls. The other members are
                ' strings, and a String cannot be changed in place, so sharing the reference
                ' leaves the copy as independent as a duplicate would.
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With
            Return _Info
        End Function

        '********************************************************************************
        'Function parameters:CTbsCertificateInf.Equals(ByVal _Info As CTbsCertificateInf)
        '   Return Type :  Boolean
        '   Comment:compare if the data of this object is the same with the data of _Info 
        '   date:        201011
        '********************************************************************************
        Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            ' objInfo must not be Nothing, since each test below reads one of its members. The
            ' checks stop at the first mismatch and return False.
            With objInfo
                ' String.Equals is ordinal and case-sensitive, so "abc" and "ABC" count as
                ' different. If this side's value is Nothing the call throws; if only the other
                ' side's value is Nothing it returns False.
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                ' The nested objects compare through their own Equals overloads, which check each
                ' of their string members in turn.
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

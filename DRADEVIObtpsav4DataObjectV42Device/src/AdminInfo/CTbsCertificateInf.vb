' Holds the fields of a certificate's to-be-signed part as strings, with the validity period and
' the public-key info held as nested objects from the Certificate namespace. The constructor sets
' every string member to an empty string and creates both nested objects, so no member starts as
' Nothing. Copy and Equals rely on that, since they call methods on every member. Copy duplicates
' the strings by assignment and the two nested objects through their own Copy. Equals compares all
' nine members in declaration order and returns False at the first mismatch.
Namespace AdminInfo

    ''' <summary>
    ''' CTbsCertificate
    ''' </summary>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV42.Device.AdminInfo")> _
    Public Class CTbsCertificateInf

#Region "Constructor"
        ''' -----------------------------------------------------------------------
        ''' <summary>
        '''     CTbsCertificateInf Class Constructor</summary>
        ''' -----------------------------------------------------------------------
        Public Sub New()
            ' Initializing to empty strings instead of leaving Nothing lets Equals call
            ' String.Equals on each member without a null check. XmlSerializer also requires this
            ' public parameterless constructor.
            myVersion = ""
            mySerialNumber = ""
            mySignature = ""
            myIssuer = ""
            myValidity = New DataObjectV42.Device.AdminInfo.Certificate.CCertificateInfValidity
            mySubject = ""
            mySubjectPublicKeyInfo = New DataObjectV42.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
            mySignatureAlgorithm = ""
            mySignatureValue = ""
        End Sub
#End Region

#Region "Properties"
        Private myVersion As String
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal value As String)
                myVersion = value
            End Set
        End Property
        Private mySerialNumber As String
        Public Property SerialNumber() As String
            Get
                Return mySerialNumber
            End Get
            Set(ByVal value As String)
                mySerialNumber = value
            End Set
        End Property
        Private mySignature As String
        Public Property Signature() As String
            Get
                Return mySignature
            End Get
            Set(ByVal value As String)
                mySignature = value
            End Set
        End Property
        Private myIssuer As String
        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property
        ''' <summary>
        ''' The setter stores the given object itself, not a copy. A caller that keeps its own
        ''' reference can therefore still change the validity held here.
        ''' </summary>
        Private myValidity As DataObjectV42.Device.AdminInfo.Certificate.CCertificateInfValidity
        Public Property Validity() As DataObjectV42.Device.AdminInfo.Certificate.CCertificateInfValidity
            Get
                Return myValidity
            End Get
            Set(ByVal value As DataObjectV42.Device.AdminInfo.Certificate.CCertificateInfValidity)
                myValidity = value
            End Set
        End Property
        Private mySubject As String
        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property
        Private mySubjectPublicKeyInfo As DataObjectV42.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
        ''' <summary>
        ''' Like Validity, this holds a reference to the assigned object. Only Copy produces an
        ''' independent duplicate of it.
        ''' </summary>
        Public Property SubjectPublicKeyInfo() As DataObjectV42.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo
            Get
                Return mySubjectPublicKeyInfo
            End Get
            Set(ByVal value As DataObjectV42.Device.AdminInfo.Certificate.CSubjectPublicKeyInfo)
                mySubjectPublicKeyInfo = value
            End Set
        End Property
        Private mySignatureAlgorithm As String
        Public Property SignatureAlgorithm() As String
            Get
                Return mySignatureAlgorithm
            End Get
            Set(ByVal value As String)
                mySignatureAlgorithm = value
            End Set
        End Property
        Private mySignatureValue As String
        Public Property SignatureValue() As String
            Get
                Return mySignatureValue
            End Get
            Set(ByVal value As String)
                mySignatureValue = value
            End Set
        End Property
#End Region


#Region "Method"
        Public Function Copy() As CTbsCertificateInf
            Dim objInfo As New CTbsCertificateInf

            With objInfo
                ' Strings are immutable in .NET, so plain assignment is enough for them. Only the
                ' two nested objects need their own Copy to avoid being shared between source and
                ' result.
                .Version = Me.Version
                .SerialNumber = Me.SerialNumber
                .Signature = Me.Signature
                .Issuer = Me.Issuer
                .Validity = Me.Validity.Copy
                .Subject = Me.Subject
                .SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
                .SignatureAlgorithm = Me.SignatureAlgorithm
                .SignatureValue = Me.SignatureValue
            End With

            Return objInfo
        End Function
        ''' <summary>
        ''' Overloads keeps Object.Equals(Object) available beside this typed version. objInfo must
        ''' not be Nothing, because its members are read inside the With block.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
            With objInfo
                ' String.Equals(String) is ordinal and case-sensitive, so Issuer values that
                ' differ only in letter case count as different. The member on Me must not be
                ' Nothing; Nothing on the argument's side simply yields False.
                If Not Me.Version.Equals(.Version) Then Return False
                If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Me.Signature.Equals(.Signature) Then Return False
                If Not Me.Issuer.Equals(.Issuer) Then Return False
                ' The two nested objects are compared by their own Equals, which in
                ' CertificateDefine.vb compares their string members one by one.
                If Not Me.Validity.Equals(.Validity) Then Return False
                If Not Me.Subject.Equals(.Subject) Then Return False
                If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            ' Reached only when all nine members have matched.
            Return True
        End Function
#End Region

    End Class
End Namespace

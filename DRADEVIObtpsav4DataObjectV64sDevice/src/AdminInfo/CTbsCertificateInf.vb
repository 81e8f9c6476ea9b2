' Holds certificate fields as strings, plus two nested objects for the validity period and the
' subject public key. Every string starts as "" and each nested object is created by its field
' initializer, so a fresh or partly deserialized object has no Nothing members. Copy assigns the
' strings directly and copies the nested objects through their Copy. Equals checks all nine
' members in declaration order and returns False at the first difference.
Imports System.Xml.Serialization

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV64s.Device.AdminInfo")> Public Class CTbsCertificateInf
		''' <summary>
		''' The "" start keeps calls like Me.Version.Equals from throwing. A property set to Nothing
		''' on Me would make Equals throw, while Nothing on objInfo's side just compares unequal.
		''' </summary>
		Private myVersion As String = ""
		Public Property Version() As String
			Set(ByVal Value As String)
				myVersion = Value
			End Set
			Get
				Return myVersion
			End Get
		End Property

		Private mySerialNumber As String = ""
		Public Property SerialNumber() As String
			Set(ByVal Value As String)
				mySerialNumber = Value
			End Set
			Get
				Return mySerialNumber
			End Get
		End Property

		Private mySignature As String = ""
		Public Property Signature() As String
			Set(ByVal Value As String)
				mySignature = Value
			End Set
			Get
				Return mySignature
			End Get
		End Property

		Private myIssuer As String = ""
		Public Property Issuer() As String
			Set(ByVal Value As String)
				myIssuer = Value
			End Set
			Get
				Return myIssuer
			End Get
		End Property

		Private myValidity As New Certificate.CCertificateInfValidity
		Public Property Validity() As Certificate.CCertificateInfValidity
			Set(ByVal Value As Certificate.CCertificateInfValidity)
				myValidity = Value
			End Set
			Get
				Return myValidity
			End Get
		End Property

		Private mySubject As String = ""
		Public Property Subject() As String
			Set(ByVal value As String)
				mySubject = value
			End Set
			Get
				Return mySubject
			End Get
		End Property

		Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
		Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
			Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
				mySubjectPublicKeyInfo = Value
			End Set
			Get
				Return mySubjectPublicKeyInfo
			End Get
		End Property

		Private mySignatureAlgorithm As String = ""
		Public Property SignatureAlgorithm() As String
			Set(ByVal Value As String)
				mySignatureAlgorithm = Value
			End Set
			Get
				Return mySignatureAlgorithm
			End Get
		End Property

		Private mySignatureValue As String = ""
		Public Property SignatureValue() As String
			Set(ByVal Value As String)
				mySignatureValue = Value
			End Set
			Get
				Return mySignatureValue
			End Get
		End Property

		Public Function Copy() As CTbsCertificateInf
			Dim obj As New CTbsCertificateInf
			With obj
				' Strings are immutable, so assigning them shares nothing that can change. Only
				' Validity and SubjectPublicKeyInfo need a Copy call.
				.Version = Version
				.SerialNumber = SerialNumber
				.Signature = Signature
				.Issuer = Issuer
				' CCertificateInfValidity.Copy puts notBefore and notAfter into a new instance.
				.Validity = Validity.Copy()
				.Subject = Subject
				.SubjectPublicKeyInfo = SubjectPublicKeyInfo.Copy()
				.SignatureAlgorithm = SignatureAlgorithm
				.SignatureValue = SignatureValue
			End With
			Return obj
		End Function

        Public Function Equals(objInfo As CTbsCertificateInf) As Boolean
            Dim _This As CTbsCertificateInf = objInfo
            With _This
                ' These string comparisons are ordinal and case-sensitive, with no trimming, so
                ' "v3" and "V3" count as different.
                If Not Me.Version.Equals(.Version) Then Return False
                If Not SerialNumber.Equals(.SerialNumber) Then Return False
                If Not Signature.Equals(.Signature) Then Return False
                If Not Issuer.Equals(.Issuer) Then Return False
                If Not Validity.Equals(.Validity) Then Return False
                If Not Subject.Equals(.Subject) Then Return False
                If Not SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
                If Not SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
                If Not SignatureValue.Equals(.SignatureValue) Then Return False
            End With
            Return True
        End Function

	End Class
End Namespace

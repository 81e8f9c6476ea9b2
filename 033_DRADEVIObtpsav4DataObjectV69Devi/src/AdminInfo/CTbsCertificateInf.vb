' Holds certificate fields as seven text values plus a Certificate.CCertificateInfValidity and a
' Certificate.CSubjectPublicKeyInfo, all exposed as read-write properties that XmlSerializer maps
' under the DataObjectV69.Device.AdminInfo namespace. The text fields start as empty strings and
' the two nested parts as fresh instances, so a new object can be copied or compared at once. Copy
' assigns the strings directly and calls Copy on the two nested parts; Equals checks all nine
' members in turn, strings ordinally and nested parts through their own Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo
	<XmlType(Namespace:="DataObjectV69.Device.AdminInfo")> _
Public Class CTbsCertificateInf

		''' <summary>
		''' Version情報
		''' </summary>
		Private myVersion As String = ""
		''' <summary>
		''' Version情報
		''' </summary>
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(ByVal Value As String)
				' Accepts any string as given; Equals reads this value as an instance, so it is
				' expected to stay non-Nothing, as its initial value is.
				myVersion = Value
			End Set
		End Property

		''' <summary>
		''' SerialNumber
		''' </summary>
		Private mySerialNumber As String = ""
		''' <summary>
		''' SerialNumber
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
		''' Signature
		''' </summary>
		Private mySignature As String = ""
		''' <summary>
		''' Signature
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
		''' Issuer
		''' </summary>
		Private myIssuer As String = ""
		''' <summary>
		''' Issuer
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
		''' Validity情報
		''' </summary>
		Private myValidity As New Certificate.CCertificateInfValidity
		''' <summary>
		''' Validity情報
		''' </summary>
		Public Property Validity() As Certificate.CCertificateInfValidity
			Get
				Return myValidity
			End Get
			Set(ByVal Value As Certificate.CCertificateInfValidity)
				' Copy and Equals both call into this object, so it should not be set to Nothing.
				myValidity = Value
			End Set
		End Property

		''' <summary>
		''' Subject
		''' </summary>
		Private mySubject As String = ""
		''' <summary>
		''' Subject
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
		''' SubjectPublicKeyInfo情報
		''' </summary>
		Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
		''' <summary>
		''' SubjectPublicKeyInfo情報
		''' </summary>
		Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
			Get
				Return mySubjectPublicKeyInfo
			End Get
			Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
				mySubjectPublicKeyInfo = Value
			End Set
		End Property

		''' <summary>
		''' SignatureAlgorithm
		''' </summary>
		Private mySignatureAlgorithm As String = ""
		''' <summary>
		''' SignatureAlgorithm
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
		''' SignatureValue
		''' </summary>
		Private mySignatureValue As String = ""
		''' <summary>
		''' SignatureValue
		''' </summary>
	Public Property SignatureValue() As String
			Get
				Return mySignatureValue
			End Get
			Set(ByVal Value As String)
				mySignatureValue = Value
			End Set
		End Property

		''' <summary>
		'''  コンストラクタ
		''' </summary>
		Public Sub New()

		End Sub


		''' <summary>
		''' コピーを作成する
		''' </summary>
		Public Function Copy() As CTbsCertificateInf
			Dim pCloneObj As CTbsCertificateInf = New CTbsCertificateInf

			With pCloneObj
				.Version = Me.Version
				.SerialNumber = Me.SerialNumber
				.Signature = Me.Signature
				.Issuer = Me.Issuer
				' Strings are immutable, so assigning them directly is enough; the two nested
				' parts are given what their own Copy returns instead of this object's references.
				.Validity = Me.Validity.Copy
				.Subject = Me.Subject
				.SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
				.SignatureAlgorithm = Me.SignatureAlgorithm
				.SignatureValue = Me.SignatureValue
			End With

			Return pCloneObj
		End Function

		''' <summary>
		''' 同一性検証
		''' </summary>
		Public Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
			' objInfo must not be Nothing, since its members are read without a check.
			Dim pCloneObj As CTbsCertificateInf = objInfo

			' String.Equals here is ordinal and case-sensitive: "v1" and "V1" differ and make the
			' method return False.
			If Not Me.Version.Equals(pCloneObj.Version) Then
				Return False

			End If

			If Not Me.SerialNumber.Equals(pCloneObj.SerialNumber) Then
				Return False

			End If

			If Not Me.Signature.Equals(pCloneObj.Signature) Then
				Return False

			End If

			If Not Me.Issuer.Equals(pCloneObj.Issuer) Then
				Return False

			End If

			' Nested parts are compared through their own Equals, so what counts as a matching
			' validity is decided by that type.
			If Not Me.Validity.Equals(pCloneObj.Validity) Then
				Return False

			End If

			If Not Me.Subject.Equals(pCloneObj.Subject) Then
				Return False

			End If

			If Not Me.SubjectPublicKeyInfo.Equals(pCloneObj.SubjectPublicKeyInfo) Then
				Return False

			End If

			If Not Me.SignatureAlgorithm.Equals(pCloneObj.SignatureAlgorithm) Then
				Return False

			End If

			' Reached only after eight members matched; two objects differing only in
			' SignatureValue pass every earlier check and fail here.
			If Not Me.SignatureValue.Equals(pCloneObj.SignatureValue) Then
				Return False

			End If

			Return True 'すべてcompare OK
		End Function

	End Class

End Namespace

' Holds storage and TBS certificate details as plain XML-serializable data objects. Every field
' starts as an empty string or a newly constructed part, so a new instance exposes no Nothing
' until a caller assigns one. Both classes pair a Copy, which passes strings across directly and
' asks each nested part for its own Copy, with a typed Equals that checks fields in declaration
' order and stops at the first mismatch. The XmlType attribute puts both types in one XML
' namespace, and serialized documents must match it.
Imports System

Imports System.Xml.Serialization

Namespace AdminInfo

#Region "CStorageInf"
	''' <summary>
	''' DataObject for Storage information.
	''' </summary>
	<XmlType(Namespace := "DataObjectV401.Device.AdminInfo")> _
Public Class CStorageInf

		''' <summary>
		''' Initialized eagerly so Copy and Equals can call into it without a null check; assigning
		''' Nothing through the setter makes both of them throw.
		''' </summary>
		Private myStorage As New Storage.CStorage
		Public Property Storage() As Storage.CStorage
			Get
				Return myStorage
			End Get
			Set
				myStorage = Value
			End Set
		End Property

		Private myHardDiskList As New Storage.CHardDiskList
		Public Property HardDiskList() As Storage.CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set
				myHardDiskList = Value
			End Set
		End Property

		'copy
		Public Function Copy() As CStorageInf
			Dim returnValue As New CStorageInf
			With returnValue
				' The nested parts are duplicated through their own Copy methods, so how deep the
				' copy goes depends on those types.
				.Storage = Me.Storage.Copy
				.HardDiskList = Me.HardDiskList.Copy
			End With
			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
			' The argument must not be Nothing, because reading its first member through the With
			' block throws. This overload takes a typed parameter and does not override
			' Object.Equals, so collections and hash lookups still compare these objects by
			' reference.
			With objInfo
				If Me.Storage.Equals(.Storage) = False Then
					Return False
				End If
				If Me.HardDiskList.Equals(.HardDiskList) = False Then
					Return False
				End If
			End With
			Return True
		End Function

	End Class
#End Region

#Region "CTbsCertificateInf"
	''' <summary>
	''' DataObject for TBS certificate information.
	''' </summary>
	<XmlType(Namespace := "DataObjectV401.Device.AdminInfo")> _
	Public Class CTbsCertificateInf

		Private myVersion As String = ""
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set
				myVersion = Value
			End Set
		End Property

		Private mySerialNumber As String = ""
		Public Property SerialNumber() As String
			Get
				Return mySerialNumber
			End Get
			Set
				mySerialNumber = Value
			End Set
		End Property

		Private mySignature As String = ""
		Public Property Signature() As String
			Get
				Return mySignature
			End Get
			Set
				mySignature = Value
			End Set
		End Property

		Private myIssuer As String = ""
		Public Property Issuer() As String
			Get
				Return myIssuer
			End Get
			Set
				myIssuer = Value
			End Set
		End Property

		Private myValidity As New Certificate.CCertificateInfValidity
		Public Property Validity() As Certificate.CCertificateInfValidity
			Get
				Return myValidity
			End Get
			Set
				myValidity = Value
			End Set
		End Property

		Private mySubject As String = ""
		Public Property Subject() As String
			Get
				Return mySubject
			End Get
			Set
				mySubject = Value
			End Set
		End Property

		Private mySubjectPublicKeyInfo As New Certificate.CSubjectPublicKeyInfo
		Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
			Get
				Return mySubjectPublicKeyInfo
			End Get
			Set
				mySubjectPublicKeyInfo = Value
			End Set
		End Property

		Private mySignatureAlgorithm As String = ""
		Public Property SignatureAlgorithm() As String
			Get
				Return mySignatureAlgorithm
			End Get
			Set
				mySignatureAlgorithm = Value
			End Set
		End Property


		Private mySignatureValue As String = ""
		Public Property SignatureValue() As String
			Get
				Return mySignatureValue
			End Get
			Set
				mySignatureValue = Value
			End Set
		End Property


		'copy
		Public Function Copy() As CTbsCertificateInf
			' Strings are immutable, so sharing them cannot let one instance change the other;
			' only Validity and SubjectPublicKeyInfo need their own Copy to keep the new object
			' separate.
			Dim returnValue As New CTbsCertificateInf
			With returnValue
				.Version() = Me.Version
				.SerialNumber = Me.SerialNumber
				.Signature = Me.Signature
				.Issuer = Me.Issuer
				.Validity = Me.Validity.Copy
				.Subject = Me.Subject
				.SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy
				.SignatureAlgorithm = Me.SignatureAlgorithm
				.SignatureValue = Me.SignatureValue
			End With
			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean
			With objInfo
				' Each string check is ordinal and case-sensitive and calls Equals on this
				' instance's value. A field left as Nothing here throws, while a Nothing on the
				' other side just yields False.
				If Me.Version.Equals(.Version) = False Then
					Return False
				End If
				If Me.SerialNumber.Equals(.SerialNumber) = False Then
					Return False
				End If
				If Me.Signature.Equals(.Signature) = False Then
					Return False
				End If
				If Me.Issuer.Equals(.Issuer) = False Then
					Return False
				End If
				If Me.Validity.Equals(.Validity) = False Then
					Return False
				End If
				If Me.Subject.Equals(.Subject) = False Then
					Return False
				End If
				If Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) = False Then
					Return False
				End If
				If Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) = False Then
					Return False
				End If
				If Me.SignatureValue.Equals(.SignatureValue) = False Then
					Return False
				End If
			End With
			Return True

		End Function

	End Class
#End Region

End Namespace

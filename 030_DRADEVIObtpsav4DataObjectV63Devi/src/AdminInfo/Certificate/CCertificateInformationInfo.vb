' Carries certificate details as strings for XML serialization: a validity period and a subject
' public key record. Each class copies by assigning every string to a new instance. Each compares
' member by member with ordinal, case-sensitive String.Equals and stops at the first difference.
' Neither class parses its text, so bounds and keys are kept exactly as received.
Imports System.Xml
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.ComponentModel.DefaultValueAttribute

Namespace AdminInfo.Certificate

	''' <summary>
	''' Both bounds default to empty strings, and no date format is checked on either.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Certificate")> Public Class CCertificateInfValidity
		Private mynotBefore As String = ""
		Public Property notBefore() As String
			Get
				Return mynotBefore
			End Get
			Set(ByVal Value As String)
				mynotBefore = Value
			End Set
		End Property
		Private mynotAfter As String = ""
		Public Property notAfter() As String
			Get
				Return mynotAfter
			End Get
			Set(ByVal Value As String)
				mynotAfter = Value
			End Set
		End Property

		Public Function Copy() As CCertificateInfValidity
			Dim ret As New CCertificateInfValidity
			With ret
				.notBefore = Me.notBefore
				.notAfter = Me.notAfter
			End With
			Return ret
		End Function

		''' <summary>
		''' A Nothing argument raises NullReferenceException, and so does a bound on this instance
		''' that was set to Nothing.
		''' </summary>
		Public Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean
			With objInfo
				If notBefore.Equals(.notBefore) = False Then Return False
				If notAfter.Equals(.notAfter) = False Then Return False

			End With
			Return True
		End Function

		Public Sub New()

		End Sub

		''' <summary>
		''' Joins the two bounds with " - ". For example, notBefore "X" and notAfter "Y" give "X -
		''' Y", and two empty bounds give " - ".
		''' </summary>
		Public Function GetTerm() As String
			Return mynotBefore + " - " + mynotAfter
		End Function
	End Class

	''' <summary>
	''' All five members default to empty strings and are kept as plain text with no decoding.
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV63.Device.AdminInfo.Certificate")> Public Class CSubjectPublicKeyInfo
		Private myAlgorithm As String = ""
		Public Property Algorithm() As String
			Get
				Return myAlgorithm
			End Get
			Set(ByVal Value As String)
				myAlgorithm = Value
			End Set
		End Property
		Private mySubjectPublicKey As String = ""
		Public Property SubjectPublicKey() As String
			Get
				Return mySubjectPublicKey
			End Get
			Set(ByVal Value As String)
				mySubjectPublicKey = Value
			End Set
		End Property
		Private myIssuerUniqueID As String = ""
		Public Property IssuerUniqueID() As String
			Get
				Return myIssuerUniqueID
			End Get
			Set(ByVal Value As String)
				myIssuerUniqueID = Value
			End Set
		End Property
		Private mySubjectUniqueID As String = ""
		Public Property SubjectUniqueID() As String
			Get
				Return mySubjectUniqueID
			End Get
			Set(ByVal Value As String)
				mySubjectUniqueID = Value
			End Set
		End Property
		Private myExtension As String = ""
		Public Property Extension() As String
			Get
				Return myExtension
			End Get
			Set(ByVal Value As String)
				myExtension = Value
			End Set
		End Property

		Public Function Copy() As CSubjectPublicKeyInfo
			Dim ret As New CSubjectPublicKeyInfo
			With ret
				.Algorithm = Me.Algorithm
				.SubjectPublicKey = Me.SubjectPublicKey
				.IssuerUniqueID = Me.IssuerUniqueID
				.SubjectUniqueID = Me.SubjectUniqueID
				.Extension = Me.Extension
			End With
			Return ret
		End Function

		''' <summary>
		''' Compares the five members in declaration order and returns False at the first mismatch;
		''' a Nothing argument throws NullReferenceException.
		''' </summary>
		Public Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean
			With objInfo
				If Algorithm.Equals(.Algorithm) = False Then Return False
				If SubjectPublicKey.Equals(.SubjectPublicKey) = False Then Return False
				If IssuerUniqueID.Equals(.IssuerUniqueID) = False Then Return False
				If SubjectUniqueID.Equals(.SubjectUniqueID) = False Then Return False
				If Extension.Equals(.Extension) = False Then Return False
			End With
			Return True
		End Function

		Public Sub New()

		End Sub
	End Class

End Namespace

' Carries the public-key section of a certificate as five plain strings (algorithm, key, issuer
' and subject unique IDs, and extension) for XML serialization. Copy duplicates all five fields
' into a new instance, and Equals compares them one by one. Neither method interprets the contents
' of the strings.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
	''' <summary>
	''' CSubjectPublicKeyInfo
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Certificate")> _
	Public Class CSubjectPublicKeyInfo

#Region "Member"

		''' <summary>
		''' Every field starts as an empty string so that Equals can call methods on it directly. If
		''' a setter is given Nothing, that field's check throws when the Nothing is on this object,
		''' or returns False when it is on the argument.
		''' </summary>
		Private myAlgorithm As String = ""
		Private mySubjectPublicKey As String = ""
		Private myIssuerUniqueID As String = ""
		Private mySubjectUniqueID As String = ""
		Private myExtension As String = ""

#End Region

#Region "Property"

		' Algorithm
		Public Property Algorithm() As String
			Get
				Return myAlgorithm
			End Get
			Set(ByVal Value As String)
				myAlgorithm = Value
			End Set
		End Property

		' SubjectPublicKey
		Public Property SubjectPublicKey() As String
			Get
				Return mySubjectPublicKey
			End Get
			Set(ByVal Value As String)
				mySubjectPublicKey = Value
			End Set
		End Property

		' IssuerUniqueID
		Public Property IssuerUniqueID() As String
			Get
				Return myIssuerUniqueID
			End Get
			Set(ByVal Value As String)
				myIssuerUniqueID = Value
			End Set
		End Property

		' SubjectUniqueID
		Public Property SubjectUniqueID() As String
			Get
				Return mySubjectUniqueID
			End Get
			Set(ByVal Value As String)
				mySubjectUniqueID = Value
			End Set
		End Property

		' Extension
		Public Property Extension() As String
			Get
				Return myExtension
			End Get
			Set(ByVal Value As String)
				myExtension = Value
			End Set
		End Property

#End Region

#Region "Function"

		' copy
		Public Function Copy() As CSubjectPublicKeyInfo

			' .NET strings are immutable, so assigning the references already makes the copy
			' independent of this object.
			Dim newSubjectPublicKeyInfo As New CSubjectPublicKeyInfo
			With newSubjectPublicKeyInfo
				.Algorithm = Me.Algorithm
				.SubjectPublicKey = Me.SubjectPublicKey
				.IssuerUniqueID = Me.IssuerUniqueID
				.SubjectUniqueID = Me.SubjectUniqueID
				.Extension = Me.Extension
			End With
			Return newSubjectPublicKeyInfo

		End Function

		' Equals
		Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

			' Uses ordinal, case-sensitive comparisons and stops at the first field that differs;
			' a key written in upper case in one object and lower case in the other counts as
			' different. A Nothing objInfo throws.
			With objInfo
				If (Not Me.Algorithm.Equals(.Algorithm)) Then Return False
				If (Not Me.SubjectPublicKey.Equals(.SubjectPublicKey)) Then Return False
				If (Not Me.IssuerUniqueID.Equals(.IssuerUniqueID)) Then Return False
				If (Not Me.SubjectUniqueID.Equals(.SubjectUniqueID)) Then Return False
				If (Not Me.Extension.Equals(.Extension)) Then Return False
			End With
			Return True

		End Function

#End Region

	End Class
End Namespace

' Stores the parts of a certificate's subject public key record as five strings, each starting as
' an empty string. Copy clones the object field by field. Equals returns True only when all five
' strings match exactly, checking them in declaration order and stopping at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
	<XmlType(Namespace:="DataObjectV60.Device.AdminInfo.Certificate")> _
	Public Class CSubjectPublicKeyInfo

		''' <summary>
		''' The field initializers give every property an empty string. A new instance, or one built
		''' by the XML serializer when an element is absent, can therefore be compared with Equals
		''' with no null check.
		''' </summary>
		Private myAlgorithm As String = ""
		Private mySubjectPublicKey As String = ""
		Private myIssuerUniqueID As String = ""
		Private mySubjectUniqueID As String = ""
		Private myExtension As String = ""

		Public Property Algorithm() As String
			Get
				Return myAlgorithm
			End Get
			Set(ByVal Value As String)
				myAlgorithm = Value
			End Set
		End Property

		Public Property SubjectPublicKey() As String
			Get
				Return mySubjectPublicKey
			End Get
			Set(ByVal Value As String)
				mySubjectPublicKey = Value
			End Set
		End Property

		Public Property IssuerUniqueID() As String
			Get
				Return myIssuerUniqueID
			End Get
			Set(ByVal Value As String)
				myIssuerUniqueID = Value
			End Set
		End Property

		Public Property SubjectUniqueID() As String
			Get
				Return mySubjectUniqueID
			End Get
			Set(ByVal Value As String)
				mySubjectUniqueID = Value
			End Set
		End Property

		Public Property Extension() As String
			Get
				Return myExtension
			End Get
			Set(ByVal Value As String)
				myExtension = Value
			End Set
		End Property

		Public Sub New()
		End Sub

		Public Function Copy() As CSubjectPublicKeyInfo

			Dim objCopy As New CSubjectPublicKeyInfo()

			With objCopy
				.Algorithm = Me.Algorithm
				.SubjectPublicKey = Me.SubjectPublicKey
				.IssuerUniqueID = Me.IssuerUniqueID
				.SubjectUniqueID = Me.SubjectUniqueID
				.Extension = Me.Extension
			End With

			Return objCopy

		End Function

		''' <summary>
		''' String.Equals here is ordinal and case-sensitive, so "abc" and "ABC" differ. objInfo
		''' must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CSubjectPublicKeyInfo) As Boolean

			With objInfo
				If Me.Algorithm.Equals(.Algorithm) Then
				Else
					Return False
				End If
				If Me.SubjectPublicKey.Equals(.SubjectPublicKey) Then
				Else
					Return False
				End If
				If Me.IssuerUniqueID.Equals(.IssuerUniqueID) Then
				Else
					Return False
				End If
				If Me.SubjectUniqueID.Equals(.SubjectUniqueID) Then
				Else
					Return False
				End If
				If Me.Extension.Equals(.Extension) Then
				Else
					Return False
				End If
			End With

			Return True

		End Function
		
	End Class
	
End Namespace

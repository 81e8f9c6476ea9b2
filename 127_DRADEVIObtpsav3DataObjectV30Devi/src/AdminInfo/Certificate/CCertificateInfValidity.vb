' Holds the notBefore and notAfter strings of a certificate's validity period for XML
' serialization. Copy and Equals work field by field, and GetTerm joins the two values into one
' display string.
Option Strict On
Option Explicit On

Imports System.Xml.Serialization

Namespace AdminInfo.Certificate
	''' <summary>
	''' CCertificateInfValidity
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminInfo.Certificate")> _
	Public Class CCertificateInfValidity

#Region "Member"

		''' <summary>
		''' Both fields start as empty strings so that Equals can call String.Equals on them without
		''' a Nothing check.
		''' </summary>
		Private mynotBefore As String = ""
		Private mynotAfter As String = ""

#End Region

#Region "Property"

		' notBefore
		Public Property notBefore() As String
			Get
				Return mynotBefore
			End Get
			Set(ByVal Value As String)
				mynotBefore = Value
			End Set
		End Property

		' notAfter
		Public Property notAfter() As String
			Get
				Return mynotAfter
			End Get
			Set(ByVal Value As String)
				mynotAfter = Value
			End Set
		End Property

#End Region

#Region "Function"

		' copy
		Public Function Copy() As CCertificateInfValidity

			Dim newCertificateInfValidity As New CCertificateInfValidity
			With newCertificateInfValidity
				.notBefore = Me.notBefore
				.notAfter = Me.notAfter
			End With
			Return newCertificateInfValidity

		End Function

		' Equals
		Public Overloads Function Equals(ByVal objInfo As CCertificateInfValidity) As Boolean

			' String.Equals is ordinal and case-sensitive, so the same instant written in another
			' format compares as different.
			With objInfo
				If (Not Me.notBefore.Equals(.notBefore)) Then Return False
				If (Not Me.notAfter.Equals(.notAfter)) Then Return False
			End With
			Return True

		End Function

		'Term 
		Public Function GetTerm() As String
			' Joins the two bounds with " - ": for notBefore "X" and notAfter "Y" the result is "X
			' - Y". The & operator treats a Nothing field as empty text.
			Dim mstrTerm As String
			mstrTerm = Me.mynotBefore & " - " & Me.mynotAfter
			Return mstrTerm
		End Function


#End Region

	End Class
End Namespace

' Holds an external certificate's identifier and issuer as an XML-serializable record. Copy passes
' the immutable CertId string across and duplicates the issuer through its own Copy. The typed
' Equals checks CertId first and then hands the issuer comparison to CIssuer's Equals.
Imports System
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo

	''' <summary>
	''' External Certificate info
	''' </summary>
	<XmlType(TypeName := "ExternalCertificateDetails")> _
Public Class CExternalCertificateDetails
		Private myCertId As String = ""
		Public Property CertId() As String
			Get
				Return myCertId
			End Get
			Set
				myCertId = Value
			End Set
		End Property

		Private myIssuer As New CIssuer
		Public Property Issuer() As CIssuer
			Get
				Return myIssuer
			End Get
			Set
				myIssuer = Value
			End Set
		End Property
		'copy
		Public Function Copy() As CExternalCertificateDetails
			Dim returnValue As New CExternalCertificateDetails
			With returnValue
				.CertId = Me.CertId
				.Issuer = Me.Issuer.Copy
			End With
			Return returnValue
		End Function

		'equals
		Public Overloads Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
			With objInfo
				' objInfo and this record's CertId must not be Nothing, since members are read
				' from both.
				If Me.CertId.Equals(.CertId) = False Then
					Return False
				End If
				If Me.Issuer.Equals(.Issuer) = False Then
					Return False
				End If
			End With
			Return True
		End Function
	End Class
End Namespace

Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    <XmlType(TypeName:="ExternalCertificateDetails")>
    Public Class CExternalCertificateDetails

#Region "Member"
        Private myCertId As String = ""

        ''' <summary>
        ''' Issuer starts as an empty CIssuer so that Copy and Equals can dereference it. Both throw
        ''' if Issuer is set to Nothing.
        ''' </summary>
        Private myIssuer As New CIssuer
#End Region

#Region "Property"
        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal value As String)
                myCertId = value
            End Set
        End Property

        Public Property Issuer() As CIssuer
            Get
                Return myIssuer
            End Get
            Set(ByVal value As CIssuer)
                myIssuer = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"
        Public Function Copy() As CExternalCertificateDetails
            Dim theNew As New CExternalCertificateDetails
            With theNew
                .CertId = CertId
                ' The copy gets its own CIssuer through CIssuer.Copy rather than sharing this one.
                .Issuer = Issuer.Copy
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The issuer is compared field by field through
        ''' CIssuer.Equals.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
            With objInfo
                If CertId.Equals(.CertId) = False Then
                    Return False
                End If

                If Issuer.Equals(.Issuer) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class

End Namespace

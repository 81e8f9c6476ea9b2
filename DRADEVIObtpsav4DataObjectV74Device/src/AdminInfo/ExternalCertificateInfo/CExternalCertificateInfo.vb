Option Explicit On
Option Strict On
Imports System.Collections.Generic
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    <XmlType(TypeName:="ExternalCertificateInfo")>
    Public Class CExternalCertificateInfo

#Region "Member"
        Private myCertId As String = ""

        ''' <summary>
        ''' Unlike CExternalCertificateDetails, Issuer here is a single string, not a CIssuer.
        ''' </summary>
        Private myIssuer As String = ""

        Private mySubject As String = ""

        ''' <summary>
        ''' Both validity dates start as empty CValidDate objects, so Copy and Equals only meet
        ''' Nothing if a caller assigns it.
        ''' </summary>
        Private myValidStart As New CValidDate

        Private myValidEnd As New CValidDate

        Private myCertType As String = String.Empty

        Private mySubjectEmailAddress As String = String.Empty

#End Region

#Region "Cert Type in list"

        ''' <summary>
        ''' CertType holds one of these names as plain text. The setter does not check it, and the
        ''' empty default matches none of them.
        ''' </summary>
        Public Const CertTypeRoot As String = "Root"
        Public Const CertTypeIntermediate As String = "Intermediate"
        Public Const CertTypeEntity As String = "Entity"
        Public Const CertTypeRemotePanelRoot As String = "RemotePanelRoot"
        Public Const CertTypeRemotePanelIntermediate As String = "RemotePanelIntermediate"
        Public Const CertTypeUntrusted As String = "Untrusted"
        Public Const CertTypeDevice As String = "Device"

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

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal value As String)
                myIssuer = value
            End Set
        End Property

        Public Property [Subject]() As String
            Get
                Return mySubject
            End Get
            Set(ByVal value As String)
                mySubject = value
            End Set
        End Property

        ''' <summary>
        ''' ElementName fixes the XML element name as ValidStart even if the property is renamed;
        ''' the same applies to ValidEnd.
        ''' </summary>
        <XmlElement(ElementName:="ValidStart")>
        Public Property ValidStart() As CValidDate
            Get
                Return myValidStart
            End Get
            Set(ByVal value As CValidDate)
                myValidStart = value
            End Set
        End Property

        <XmlElement(ElementName:="ValidEnd")>
        Public Property ValidEnd() As CValidDate
            Get
                Return myValidEnd
            End Get
            Set(ByVal value As CValidDate)
                myValidEnd = value
            End Set
        End Property

        Public Property CertType() As String
            Get
                Return myCertType
            End Get
            Set(ByVal value As String)
                myCertType = value
            End Set
        End Property

        Public Property SubjectEmailAddress() As String
            Get
                Return mySubjectEmailAddress
            End Get
            Set(ByVal value As String)
                mySubjectEmailAddress = value
            End Set
        End Property
#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()


        End Sub
#End Region

#Region "Instance"

        Public Function Copy() As CExternalCertificateInfo
            Dim theNew As New CExternalCertificateInfo()
            With theNew
                .CertId = CertId
                .Issuer = Issuer
                .[Subject] = [Subject]
                ' The dates go through CValidDate.Copy, so the copy owns separate date objects;
                ' every other field is a string.
                .ValidStart = ValidStart.Copy
                .ValidEnd = ValidEnd.Copy
                .CertType = CertType
                .SubjectEmailAddress = SubjectEmailAddress
            End With
            Return theNew
        End Function

        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfo) As Boolean
            ' objInfo must not be Nothing, and no string on either side may be Nothing. All seven
            ' fields must match: the dates part by part, and the text case-sensitively.
            Dim du As CExternalCertificateInfo = objInfo
            With du
                If CertId.Equals(du.CertId) = False Then
                    Return False
                End If

                If Issuer.Equals(du.Issuer) = False Then
                    Return False
                End If

                If [Subject].Equals(du.[Subject]) = False Then
                    Return False
                End If

                If ValidStart.Equals(du.ValidStart) = False Then
                    Return False
                End If

                If ValidEnd.Equals(du.ValidEnd) = False Then
                    Return False
                End If

                If CertType.Equals(du.CertType) = False Then
                    Return False
                End If

                If SubjectEmailAddress.Equals(du.SubjectEmailAddress) = False Then
                    Return False
                End If

            End With
            Return True
        End Function
#End Region

    End Class

End Namespace

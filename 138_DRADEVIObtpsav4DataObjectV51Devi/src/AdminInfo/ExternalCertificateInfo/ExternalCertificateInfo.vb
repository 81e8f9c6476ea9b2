' Carries external certificate data for XML exchange. A details object pairs a certificate id with
' a structured issuer. An info object holds id, issuer and subject as text plus start and end
' validity dates. The issuer class keeps six naming fields. Each class creates its nested objects
' in the constructor, deep-copies through nested Copy calls, and compares field by field,
' returning at the first mismatch.
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    ''' <summary>
    ''' Serialized as ExternalCertificateDetails. Here the issuer is a structured CIssuer rather
    ''' than a string.
    ''' </summary>
    <XmlType(TypeName:="ExternalCertificateDetails")> _
    Public Class CExternalCertificateDetails

        Private myCertId As String
        Private myIssuer As CIssuer

        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal Value As String)
                myCertId = Value
            End Set
        End Property

        Public Property Issuer() As CIssuer
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As CIssuer)
                myIssuer = Value
            End Set
        End Property

        ''' <summary>
        ''' The issuer starts as an empty instance, so Copy and Equals can call it directly.
        ''' </summary>
        Public Sub New()
            myCertId = ""
            myIssuer = New CIssuer()
        End Sub

        ''' <summary>
        ''' CertId is copied as is, and Issuer.Copy gives the clone a separate issuer object.
        ''' </summary>
        Public Function Copy() As CExternalCertificateDetails
            Dim cloneObj As CExternalCertificateDetails = New CExternalCertificateDetails()
            With cloneObj
                .CertId = Me.CertId
                .Issuer = Me.Issuer.Copy()
            End With
            Return cloneObj
        End Function

        ''' <summary>
        ''' Checks CertId ordinally, then the issuer through CIssuer's own field comparison. objInfo
        ''' must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateDetails) As Boolean
            With objInfo
                If (Not Me.CertId.Equals(.CertId)) Then
                    Return False
                End If
                If (Not Me.Issuer.Equals(.Issuer)) Then
                    Return False
                End If
            End With
            Return True
        End Function

    End Class

    ''' <summary>
    ''' Issuer and Subject are plain strings in this class, not the structured issuer used by the
    ''' details class.
    ''' </summary>
    <XmlType(TypeName:="ExternalCertificateInfo")> _
    Public Class CExternalCertificateInfo

        Private myCertId As String
        Private myIssuer As String
        Private mySubject As String
        Private myValidStart As CValidDate
        Private myValidEnd As CValidDate

        Public Property CertId() As String
            Get
                Return myCertId
            End Get
            Set(ByVal Value As String)
                myCertId = Value
            End Set
        End Property

        Public Property Issuer() As String
            Get
                Return myIssuer
            End Get
            Set(ByVal Value As String)
                myIssuer = Value
            End Set
        End Property

        Public Property Subject() As String
            Get
                Return mySubject
            End Get
            Set(ByVal Value As String)
                mySubject = Value
            End Set
        End Property

        ''' <summary>
        ''' The element name matches the property name, so the serialized element is ValidStart
        ''' either way.
        ''' </summary>
        <XmlElement(ElementName:="ValidStart")> _
        Public Property ValidStart() As CValidDate
            Get
                Return myValidStart
            End Get
            Set(ByVal Value As CValidDate)
                myValidStart = Value
            End Set
        End Property

        <XmlElement(ElementName:="ValidEnd")> _
        Public Property ValidEnd() As CValidDate
            Get
                Return myValidEnd
            End Get
            Set(ByVal Value As CValidDate)
                myValidEnd = Value
            End Set
        End Property

        ''' <summary>
        ''' Both dates are created so that Copy and Equals can call their methods.
        ''' </summary>
        Public Sub New()
            myCertId = ""
            myIssuer = ""
            mySubject = ""
            myValidStart = New CValidDate()
            myValidEnd = New CValidDate()
        End Sub

        ''' <summary>
        ''' Strings are copied directly and the two dates through their own Copy, so the clone holds
        ''' separate date objects.
        ''' </summary>
        Public Function Copy() As CExternalCertificateInfo
            Dim cloneObj As CExternalCertificateInfo = New CExternalCertificateInfo()
            With cloneObj
                .CertId = Me.CertId
                .Issuer = Me.Issuer
                .Subject = Me.Subject
                .ValidStart = Me.ValidStart.Copy()
                .ValidEnd = Me.ValidEnd.Copy()
            End With
            Return cloneObj
        End Function

        ''' <summary>
        ''' Compares CertId, Issuer, Subject, ValidStart and ValidEnd in that order, using the
        ''' dates' own Equals. objInfo must not be Nothing.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CExternalCertificateInfo) As Boolean
            With objInfo
                If (Not Me.CertId.Equals(.CertId)) Then
                    Return False
                End If
                If (Not Me.Issuer.Equals(.Issuer)) Then
                    Return False
                End If
                If (Not Me.Subject.Equals(.Subject)) Then
                    Return False
                End If
                If (Not Me.ValidStart.Equals(.ValidStart)) Then
                    Return False
                End If
                If (Not Me.ValidEnd.Equals(.ValidEnd)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

    ''' <summary>
    ''' Six text naming fields serialized under the type name Issuer.
    ''' </summary>
    <XmlType(TypeName:="Issuer")> _
   Public Class CIssuer

        Private myCommonName As String
        Private myOrganization As String
        Private myOrganizationUnit As String

        Private myCityName As String
        Private myStateName As String
        Private myCountryCode As String

        Public Property CommonName() As String
            Get
                Return myCommonName
            End Get
            Set(ByVal Value As String)
                myCommonName = Value
            End Set
        End Property

        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        Public Property OrganizationUnit() As String
            Get
                Return myOrganizationUnit
            End Get
            Set(ByVal Value As String)
                myOrganizationUnit = Value
            End Set
        End Property

        Public Property CityName() As String
            Get
                Return myCityName
            End Get
            Set(ByVal Value As String)
                myCityName = Value
            End Set
        End Property

        Public Property StateName() As String
            Get
                Return myStateName
            End Get
            Set(ByVal Value As String)
                myStateName = Value
            End Set
        End Property

        Public Property CountryCode() As String
            Get
                Return myCountryCode
            End Get
            Set(ByVal Value As String)
                myCountryCode = Value
            End Set
        End Property

        ''' <summary>
        ''' All six fields start as "" so that Equals can call .Equals on each.
        ''' </summary>
        Public Sub New()
            myCommonName = ""
            myOrganization = ""
            myOrganizationUnit = ""
            myCityName = ""
            myStateName = ""
            myCountryCode = ""
        End Sub

        Public Function Copy() As CIssuer
            Dim cloneObj As CIssuer = New CIssuer()
            With cloneObj
                .CommonName = Me.CommonName
                .Organization = Me.Organization
                .OrganizationUnit = Me.OrganizationUnit
                .CityName = Me.CityName
                .StateName = Me.StateName
                .CountryCode = Me.CountryCode
            End With
            Return cloneObj
        End Function

        ''' <summary>
        ''' All six fields must match exactly. Ordinal comparison means a change only in letter
        ''' case, such as in StateName, makes the issuers unequal.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIssuer) As Boolean
            With objInfo
                If (Not Me.CommonName.Equals(.CommonName)) Then
                    Return False
                End If
                If (Not Me.Organization.Equals(.Organization)) Then
                    Return False
                End If
                If (Not Me.OrganizationUnit.Equals(.OrganizationUnit)) Then
                    Return False
                End If
                If (Not Me.CityName.Equals(.CityName)) Then
                    Return False
                End If
                If (Not Me.StateName.Equals(.StateName)) Then
                    Return False
                End If
                If (Not Me.CountryCode.Equals(.CountryCode)) Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class

End Namespace

' Holds the naming parts of a certificate issuer as plain text for XML serialization under the
' type name Issuer: common name, organization, unit, city, state and country code. Every field
' starts as "", so a new instance can be copied and compared without null checks. Copy makes a
' member-by-member copy. Equals tests the same six members in the same order and returns False at
' the first mismatch. No member validates or normalizes its text.
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    <XmlType(TypeName:="Issuer")> _
    Public Class CIssuer
        ''' <summary>
        ''' Equals calls methods on these values, so the "" initial values are what make it work on
        ''' a new instance. Assigning Nothing through a setter removes that guarantee.
        ''' </summary>
        Private myCommonName As String = ""
        Private myOrganization As String = ""
        Private myOrganizationUnit As String = ""
        Private myCityName As String = ""
        Private myStateName As String = ""
        Private myCountryCode As String = ""

        Public Property CommonName() As String
            Get
                Return myCommonName
            End Get
            Set(ByVal value As String)
                myCommonName = value
            End Set
        End Property

        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal value As String)
                myOrganization = value
            End Set
        End Property

        Public Property OrganizationUnit() As String
            Get
                Return myOrganizationUnit
            End Get
            Set(ByVal value As String)
                myOrganizationUnit = value
            End Set
        End Property

        Public Property CityName() As String
            Get
                Return myCityName
            End Get
            Set(ByVal value As String)
                myCityName = value
            End Set
        End Property

        Public Property StateName() As String
            Get
                Return myStateName
            End Get
            Set(ByVal value As String)
                myStateName = value
            End Set
        End Property

        Public Property CountryCode() As String
            Get
                Return myCountryCode
            End Get
            Set(ByVal value As String)
                myCountryCode = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Strings are immutable, so copying the references is enough to make the result
        ''' independent of this instance.
        ''' </summary>
        Public Function Copy() As CIssuer
            Dim objNewInfo As New CIssuer

            With objNewInfo
                .CommonName = Me.CommonName
                .Organization = Me.Organization
                .OrganizationUnit = Me.OrganizationUnit
                .CityName = Me.CityName
                .StateName = Me.StateName
                .CountryCode = Me.CountryCode
            End With

            Return objNewInfo
        End Function

        ''' <summary>
        ''' Comparison is ordinal and case-sensitive, so CountryCode "JP" against "jp" returns
        ''' False. objInfo must not be Nothing, because the With block reads its members.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIssuer) As Boolean

            With objInfo

                'CommonName
                If Me.CommonName.Equals(.CommonName) = False Then Return False

                'Organization
                If Me.Organization.Equals(.Organization) = False Then Return False

                'OrganizationUnit
                If Me.OrganizationUnit.Equals(.OrganizationUnit) = False Then Return False

                'CityName
                If Me.CityName.Equals(.CityName) = False Then Return False

                'StateName
                If Me.StateName.Equals(.StateName) = False Then Return False

                'CountryCode
                If Me.CountryCode.Equals(.CountryCode) = False Then Return False
            End With

            Return True
        End Function

    End Class
End Namespace

Option Explicit On
Option Strict On
Imports System.Xml.Serialization

Namespace AdminInfo.ExternalCertificateInfo
    <XmlType(TypeName:="Issuer")>
    Public Class CIssuer

#Region "Member"
        ''' <summary>
        ''' All six fields default to an empty string, so two new CIssuer objects compare equal, and
        ''' Equals only meets Nothing if a caller assigns it.
        ''' </summary>
        Private myCommonName As String = ""

        Private myOrganization As String = ""

        Private myOrganizationUnit As String = ""

        Private myCityName As String = ""

        Private myStateName As String = ""

        ''' <summary>
        ''' CountryCode is kept as given; nothing here checks its length or case.
        ''' </summary>
        Private myCountryCode As String = ""
#End Region

#Region "Property"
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

#End Region

#Region "Constructor"
        Public Sub New()
            MyBase.New()
        End Sub
#End Region

#Region "Instance"

        ''' <summary>
        ''' Every field is a string, so this copy shares no mutable state with the original.
        ''' </summary>
        Public Function Copy() As CIssuer
            Dim theNew As New CIssuer
            With theNew
                .CommonName = CommonName
                .Organization = Organization
                .OrganizationUnit = OrganizationUnit
                .CityName = CityName
                .StateName = StateName
                .CountryCode = CountryCode
            End With
            Return theNew
        End Function

        ''' <summary>
        ''' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so a CityName
        ''' of "Tokyo" against "TOKYO" makes the issuers unequal. The first mismatch returns False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CIssuer) As Boolean
            With objInfo
                If CommonName.Equals(.CommonName) = False Then
                    Return False
                End If

                If Organization.Equals(.Organization) = False Then
                    Return False
                End If

                If OrganizationUnit.Equals(.OrganizationUnit) = False Then
                    Return False
                End If

                If CityName.Equals(.CityName) = False Then
                    Return False
                End If

                If StateName.Equals(.StateName) = False Then
                    Return False
                End If

                If CountryCode.Equals(.CountryCode) = False Then
                    Return False
                End If


            End With
            Return True
        End Function
#End Region

    End Class

End Namespace

' Holds eight free-text search fields as strings, each with copy and compare. The constructor sets
' every field to an empty string, so a fresh instance can be compared without dereferencing
' Nothing. Copy and Equals walk the same eight properties. A new field must be added to the
' constructor, Copy and Equals together, or a copy may no longer equal its source.
Option Strict On
Option Explicit On
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
   Public Class CDefaultSearchCondition

        ''' <summary>
        ''' Each backing field starts as "" in the constructor rather than Nothing. The setters
        ''' store whatever they are given, Nothing included, without checking.
        ''' </summary>
        Private myName As String
        Private myMailAddress As String
        Private myFaxNo As String
        Private myLastName As String
        Private myFirstName As String
        Private myCityName As String
        Private myOrganization As String
        Private myOrganizationUnit As String
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property
        Public Property FaxNo() As String
            Get
                Return myFaxNo
            End Get
            Set(ByVal Value As String)
                myFaxNo = Value
            End Set
        End Property
        Public Property LastName() As String
            Get
                Return myLastName
            End Get
            Set(ByVal Value As String)
                myLastName = Value
            End Set
        End Property
        Public Property FirstName() As String
            Get
                Return myFirstName
            End Get
            Set(ByVal Value As String)
                myFirstName = Value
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

        ''' <summary>
        ''' Empty strings, not Nothing, are the defaults because Equals calls String.Equals on this
        ''' object's own values.
        ''' </summary>
        Public Sub New()
            myName = ""
            myMailAddress = ""
            myFaxNo = ""
            myLastName = ""
            myFirstName = ""
            myCityName = ""
            myOrganization = ""
            myOrganizationUnit = ""
        End Sub

        ''' <summary>
        ''' String fields are assigned directly. Strings are immutable, so the copy and the source
        ''' cannot change each other through the shared references.
        ''' </summary>
        Public Function Copy() As CDefaultSearchCondition
            Dim objInfo As New CDefaultSearchCondition()
            With objInfo
                .Name = Name
                .MailAddress = MailAddress
                .FaxNo = FaxNo
                .LastName = LastName
                .FirstName = FirstName
                .CityName = CityName
                .Organization = Organization
                .OrganizationUnit = OrganizationUnit
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Compares field by field with ordinal, case-sensitive String.Equals and stops at the
        ''' first difference. For example, CityName "Osaka" against "osaka" returns False. A Nothing
        ''' field on objInfo compares unequal to "" here, and objInfo itself must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CDefaultSearchCondition) As Boolean
            With objInfo
                If Name.Equals(.Name) = False Then
                    Return False
                End If
                If MailAddress.Equals(.MailAddress) = False Then
                    Return False
                End If
                If FaxNo.Equals(.FaxNo) = False Then
                    Return False
                End If
                If LastName.Equals(.LastName) = False Then
                    Return False
                End If
                If FirstName.Equals(.FirstName) = False Then
                    Return False
                End If
                If CityName.Equals(.CityName) = False Then
                    Return False
                End If
                If Organization.Equals(.Organization) = False Then
                    Return False
                End If
                ' This is the last of the eight checks, so reaching the end means every string
                ' matched.
                If OrganizationUnit.Equals(.OrganizationUnit) = False Then
                    Return False
                End If
            End With
            Return True
        End Function
    End Class
End Namespace

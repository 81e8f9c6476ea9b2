' Holds six location strings (country, organization, branch, building, floor and block) for XML
' serialization in the network parameter namespace. Copy builds a new instance with the same six
' values, and Equals compares them one by one, returning False at the first mismatch. All fields
' start as empty strings, so two new instances compare equal.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <XmlType(Namespace:="DataObjectV74.Device.AdminSetting.Network.Parameter")> _
    Public Class CSetupInfo

        Private myCountry As String = ""
        Private myOrganization As String = ""
        Private myBranch As String = ""
        Private myBuilding As String = ""
        Private myFloor As String = ""
        Private myBlock As String = ""

        Public Property Country() As String
            Get
                Return myCountry
            End Get
            Set(ByVal Value As String)
                myCountry = Value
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

        Public Property Branch() As String
            Get
                Return myBranch
            End Get
            Set(ByVal Value As String)
                myBranch = Value
            End Set
        End Property

        Public Property Building() As String
            Get
                Return myBuilding
            End Get
            Set(ByVal Value As String)
                myBuilding = Value
            End Set
        End Property

        Public Property Floor() As String
            Get
                Return myFloor
            End Get
            Set(ByVal Value As String)
                myFloor = Value
            End Set
        End Property

        Public Property Block() As String
            Get
                Return myBlock
            End Get
            Set(ByVal Value As String)
                myBlock = Value
            End Set
        End Property


        ''' <summary>
        ''' Strings are immutable, so the copy can be edited without affecting this instance.
        ''' </summary>
        Public Function Copy() As CSetupInfo
            Dim objInfo As New CSetupInfo()
            With objInfo
                .Country = Country
                .Organization = Organization
                .Branch = Branch
                .Building = Building
                .Floor = Floor
                .Block = Block
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' This does not override Object.Equals, so code that holds the instance as Object, such as
        ''' collection lookups, still compares references.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CSetupInfo) As Boolean
            With objInfo
                ' The checks are ordinal and case-sensitive. objInfo and each of this instance's
                ' strings must not be Nothing, or a NullReferenceException is raised.
                If Not Country.Equals(.Country) Then Return False
                If Not Organization.Equals(.Organization) Then Return False
                If Not Branch.Equals(.Branch) Then Return False
                If Not Building.Equals(.Building) Then Return False
                If Not Floor.Equals(.Floor) Then Return False
                If Not Block.Equals(.Block) Then Return False
            End With
            Return True
        End Function

    End Class

End Namespace

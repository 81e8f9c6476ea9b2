Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    ''' <summary>Default Search Condition Class (P156)</summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.Network.Parameter")> _
    Public Class CDefaultSearchCondition

        ''' <summary>
        ''' Propert Search Conditions Name.(MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                ' The setter stores the value as given. The 64-character limit in the summary is
                ' not checked here, and the same holds for every length limit in this class.
                myName = Value
            End Set
        End Property
        ''' <summary>
        ''' Every field starts as "" rather than Nothing. Equals depends on this, because it calls
        ''' String.Equals on this object's values and would throw NullReferenceException if one of
        ''' them were Nothing.
        ''' </summary>
        Private myName As String = ""

        ''' <summary>
        ''' E-mail address Property.(MAX 128 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property
        Private myMailAddress As String = ""

        ''' <summary>
        ''' FAX telephone number. (MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FaxNo() As String
            Get
                Return myFaxNo
            End Get
            Set(ByVal Value As String)
                myFaxNo = Value
            End Set
        End Property
        Private myFaxNo As String = ""

        ''' <summary>
        ''' Last Name of User Property. (MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property LastName() As String
            Get
                Return myLastName
            End Get
            Set(ByVal Value As String)
                myLastName = Value
            End Set
        End Property
        Private myLastName As String = ""

        ''' <summary>
        ''' First Name of User Property. (MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property FirstName() As String
            Get
                Return myFirstName
            End Get
            Set(ByVal Value As String)
                myFirstName = Value
            End Set
        End Property
        Private myFirstName As String = ""

        ''' <summary>
        ''' City Name Property.(MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property CityName() As String
            Get
                Return myCityName
            End Get
            Set(ByVal Value As String)
                myCityName = Value
            End Set
        End Property
        Private myCityName As String = ""

        ''' <summary>
        ''' Organization Property.(MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property
        Private myOrganization As String = ""

        ''' <summary>
        ''' Organizational Unit Property.(MAX 64 character)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property OrganizationUnit() As String
            Get
                Return myOrganizationUnit
            End Get
            Set(ByVal Value As String)
                myOrganizationUnit = Value
            End Set
        End Property
        Private myOrganizationUnit As String = ""

        ''' <summary>Default Destination Search Space Information Class</summary>
        ''' <remarks></remarks>
        Public Sub New()

        End Sub

        ''' <summary>Create the class clone</summary>
        ''' <returns>The class clone</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CDefaultSearchCondition
            ' All eight fields are assigned. A field added to the class must also be added here
            ' and in Equals, otherwise copies drop it and comparisons ignore it.
            Dim objInfo As New CDefaultSearchCondition

            With objInfo
                .Name = Me.Name
                .MailAddress = Me.MailAddress
                .FaxNo = Me.FaxNo
                .LastName = Me.LastName
                .FirstName = Me.FirstName
                .CityName = Me.CityName
                .Organization = Me.Organization
                .OrganizationUnit = Me.OrganizationUnit
            End With

            Return objInfo
        End Function

        ''' <summary>Check equality with the class object entered by argument</summary>
        ''' <param name="objInfo">the class you want to check</param>
        ''' <returns>True:equal, False:not equal</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CDefaultSearchCondition) As Boolean
            With objInfo
                ' The comparison is ordinal and case-sensitive, so "Sales" and "sales" differ.
                ' objInfo must not be Nothing. A Nothing field on the argument side gives False
                ' rather than an exception.
                If Not Me.Name.Equals(.Name) Then
                    Return False
                End If
                If Not Me.MailAddress.Equals(.MailAddress) Then
                    Return False
                End If
                If Not Me.FaxNo.Equals(.FaxNo) Then
                    Return False
                End If
                If Not Me.LastName.Equals(.LastName) Then
                    Return False
                End If
                If Not Me.FirstName.Equals(.FirstName) Then
                    Return False
                End If
                If Not Me.CityName.Equals(.CityName) Then
                    Return False
                End If
                If Not Me.Organization.Equals(.Organization) Then
                    Return False
                End If
                If Not Me.OrganizationUnit.Equals(.OrganizationUnit) Then
                    Return False
                End If
            End With

            Return True
        End Function

    End Class
End Namespace

' Holds eight person and organization fields that together make up a default search condition, all
' strings starting empty and mapped to XML under the given namespace. Copy gives a new object with
' the same eight values, and Equals compares all eight by value, so a copy stays equal to its
' source until either one is edited.
Imports System.Xml.Serialization

Namespace AdminSetting.Network.Parameter
    <Xml.Serialization.XmlTypeAttribute(Namespace:="DataObjectV30B.Device.AdminSetting.Network.Parameter")> _
    Public Class CDefaultSearchCondition

        ''' <summary>Name</summary>
        Private myName As String = ""
        ''' <summary>Name</summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>MailAddress</summary>
        Private myMailAddress As String = ""
        ''' <summary>MailAddress</summary>
        Public Property MailAddress() As String
            Get
                Return myMailAddress
            End Get
            Set(ByVal Value As String)
                myMailAddress = Value
            End Set
        End Property

        ''' <summary>FaxNo</summary>
        Private myFaxNo As String = ""
        ''' <summary>FaxNo</summary>
        Public Property FaxNo() As String
            Get
                Return myFaxNo
            End Get
            Set(ByVal Value As String)
                myFaxNo = Value
            End Set
        End Property

        ''' <summary>LastName</summary>
        Private myLastName As String = ""
        ''' <summary>LastName</summary>
        Public Property LastName() As String
            Get
                Return myLastName
            End Get
            Set(ByVal Value As String)
                myLastName = Value
            End Set
        End Property

        ''' <summary>FirstName</summary>
        Private myFirstName As String = ""
        ''' <summary>FirstName</summary>
        Public Property FirstName() As String
            Get
                Return myFirstName
            End Get
            Set(ByVal Value As String)
                myFirstName = Value
            End Set
        End Property

        ''' <summary>CityName</summary>
        Private myCityName As String = ""
        ''' <summary>CityName</summary>
        Public Property CityName() As String
            Get
                Return myCityName
            End Get
            Set(ByVal Value As String)
                myCityName = Value
            End Set
        End Property

        ''' <summary>Organization</summary>
        Private myOrganization As String = ""
        ''' <summary>Organization</summary>
        Public Property Organization() As String
            Get
                Return myOrganization
            End Get
            Set(ByVal Value As String)
                myOrganization = Value
            End Set
        End Property

        ''' <summary>OrganizationUnit</summary>
        Private myOrganizationUnit As String = ""
        ''' <summary>OrganizationUnit</summary>
        Public Property OrganizationUnit() As String
            Get
                Return myOrganizationUnit
            End Get
            Set(ByVal Value As String)
                myOrganizationUnit = Value
            End Set
        End Property

        ''' <summary>
        ''' デフォルトコンストラクタ
        ''' </summary>
        Public Sub New()
            'Do Nothing
        End Sub

        ''' <summary>
        ''' クローンの作成
        ''' </summary>
        ''' <returns>コピーしたクラス</returns>
        Public Function Copy() As CDefaultSearchCondition
            ' Strings cannot be changed in place, so sharing them between source and copy is
            ' enough for the two objects to be edited independently.
            Dim odData As New CDefaultSearchCondition
            With odData
                .Name = Me.Name
                .MailAddress = Me.MailAddress
                .FaxNo = Me.FaxNo
                .LastName = Me.LastName
                .FirstName = Me.FirstName
                .CityName = Me.CityName
                .Organization = Me.Organization
                .OrganizationUnit = Me.OrganizationUnit
            End With
            Return odData
        End Function

        ''' <summary>
        ''' 同値比較
        ''' </summary>
        ''' <param name="objInfo">取得データオブジェクト</param>
        ''' <returns>True=一致,False=不一致</returns>
        Public Overloads Function Equals(ByVal objInfo As CDefaultSearchCondition) As Boolean
            ' objInfo must not be Nothing, since its properties are read without a check. Fields
            ' are tested in the order written, and the first mismatch returns False. String.Equals
            ' is ordinal and case-sensitive, so an Organization of "Sales" against "sales" gives
            ' False, and Nothing in one of objInfo's fields against "" here also gives False.
            With objInfo
                If Not Me.Name.Equals(.Name) Then Return False
                If Not Me.MailAddress.Equals(.MailAddress) Then Return False
                If Not Me.FaxNo.Equals(.FaxNo) Then Return False
                If Not Me.LastName.Equals(.LastName) Then Return False
                If Not Me.FirstName.Equals(.FirstName) Then Return False
                If Not Me.CityName.Equals(.CityName) Then Return False
                If Not Me.Organization.Equals(.Organization) Then Return False
                If Not Me.OrganizationUnit.Equals(.OrganizationUnit) Then Return False
            End With
            ' This is reached only when all eight fields matched exactly, for example for two
            ' freshly constructed objects whose fields are all empty.
            Return True
        End Function

    End Class
End Namespace

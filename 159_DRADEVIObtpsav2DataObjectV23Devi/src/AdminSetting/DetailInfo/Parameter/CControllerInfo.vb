Imports System.Xml.Serialization

Namespace AdminSetting.DetailInfo.Parameter
    ''' <summary>
    ''' Type, name and version of one controller, held as strings for XML. All three start empty so
    ''' Copy and Equals work on a new object.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CControllerInfo

        Private myType As String = ""
        Private myName As String = ""
        Private myVersion As String = ""

        ''' <summary>
        ''' Get or set the type of the current controller 
        ''' </summary>
        ''' <remarks>Main or Sub</remarks>
        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the name of the current controller
        ''' </summary>
        Public Property Name() As String
            Get
                Return myName
            End Get
            Set(ByVal Value As String)
                myName = Value
            End Set
        End Property

        ''' <summary>
        ''' Get or set the version of the current controller
        ''' </summary>
        Public Property Version() As String
            Get
                Return myVersion
            End Get
            Set(ByVal Value As String)
                myVersion = Value
            End Set
        End Property

        ''' <summary>
        ''' Make a deep copy of this object 
        ''' </summary>
        ''' <returns>new cloned object</returns>
        Public Function Copy() As CControllerInfo
            ' All members are immutable strings, so the clone is independent.
            Dim objInfo As New CControllerInfo
            With objInfo
                .Type = Type
                .Name = Name
                .Version = Version
            End With
            Return objInfo
        End Function

        ''' <summary>
        ''' Overloaded equal function.  Two objects will be equal when they have same values
        ''' </summary>
        ''' <param name="objInfo">the object will be compared with the current object.</param>
        ''' <returns><em>true</em> when they are same values, otherwise <em>false</em></returns>
        Public Function Equals(ByVal objInfo As CControllerInfo) As Boolean
            ' objInfo must not be Nothing. The comparison is ordinal and case-sensitive, so "Main"
            ' and "main" differ in Type.
            With objInfo
                If Not Type.Equals(.Type) Then Return False
                If Not Name.Equals(.Name) Then Return False
                If Not Version.Equals(.Version) Then Return False
            End With
            Return True
        End Function

    End Class
End Namespace

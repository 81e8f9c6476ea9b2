Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' Category, type and access attribute of a box. BoxType and Attribute are meant to hold the
    ''' constants declared below.
    ''' </summary>
    <XmlType(Namespace:="DataObjectV23.Device.Box")> _
        Public Class CBoxAttribute

        ' Variables
        Private myCategory As String = "Functional"
        ''' <summary>
        ''' Const members are compile-time values, so using them before their declaration is valid.
        ''' A new instance is a user box with public access.
        ''' </summary>
        Private myBoxType As String = BoxType_User
        Private myAttribute As String = Attribute_Public

        Public Const Attribute_Private As String = "Private"
        Public Const Attribute_Public As String = "Public"

        Public Const BoxType_User As String = "User"
        Public Const BoxType_Relay As String = "Relay"
        Public Const BoxType_BulletinBoard As String = "BulletinBoard"

        ' Functions
        ''' <summary>
        ''' Category  Property
        ''' </summary>
        Public Property Category() As String
            Get
                Return Me.myCategory
            End Get
            Set(ByVal Value As String)
                Me.myCategory = Value
            End Set
        End Property
        ''' <summary>
        ''' BoxType  Property
        ''' </summary>
        Public Property BoxType() As String
            Get
                Return Me.myBoxType
            End Get
            Set(ByVal Value As String)
                Me.myBoxType = Value
            End Set
        End Property
        ''' <summary>
        ''' Attribute  Property
        ''' </summary>
        Public Property Attribute() As String
            Get
                Return Me.myAttribute
            End Get
            Set(ByVal Value As String)
                Me.myAttribute = Value
            End Set
        End Property

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor, so keep this if other
        ''' constructors are added.
        ''' </summary>
        Public Sub New()

        End Sub

        ''' <summary>
        ''' Copy of this instance.
        ''' </summary>
        Public Function Copy() As CBoxAttribute
            Dim objDest As New CBoxAttribute()

            With objDest
                .Category = Me.Category
                .BoxType = Me.BoxType
                .Attribute = Me.Attribute

            End With

            Return objDest
        End Function

        ''' <summary>
        ''' Compares two CBoxAttribute objects. 
        ''' The result specifies whether the values of both objects are equal.
        ''' </summary>
        ''' <param name="objInfo">Object to compare</param>
        ''' <returns>true if the given CBoxAttribute is equal to this instance</returns>
        Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean


            With objInfo
                ' Ordinal, case-sensitive comparison, so "public" does not equal Attribute_Public.
                If Me.Category.Equals(.Category) = False Then Return False
                If Me.BoxType.Equals(.BoxType) = False Then Return False
                If Me.Attribute.Equals(.Attribute) = False Then Return False

            End With

            Return True

        End Function
    End Class
End Namespace

Namespace Box

    ''' <summary>
    ''' Box attribute information
    ''' </summary>
    ''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV64s.Device.Box")> _
    Public Class CBoxAttribute

#Region " Constants "
        ''' <summary>
        ''' Attribute[Private]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Private] As String = "Private"
        ''' <summary>
        ''' Attribute[Public]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Public] As String = "Public"
        ''' <summary>
        ''' Attribute[PrivateAndPublic]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_PrivateAndPublic] As String = "PrivateAndPublic"
        ''' <summary>
        ''' Attribute[AllAttribute]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const Attribute_AllAttribute As String = "AllAttribute"

        ''' <summary>
        ''' Attribute Group
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_Group] As String = "Group"
        ''' <summary>
        ''' Attribute[GroupAndPublic]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_GroupAndPublic] As String = "GroupAndPublic"
        ''' <summary>
        ''' Attribute[GroupAndPrivate]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [Attribute_GroupAndPrivate] As String = "GroupAndPrivate"

        ''' <summary>
        ''' BoxType[User]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_User] As String = "User"
        ''' <summary>
        ''' BoxType[Relay]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_Relay] As String = "Relay"
        ''' <summary>
        ''' BoxType[BulletinBoard]
        ''' </summary>
        ''' <remarks></remarks>
        Public Const [BoxType_BulletinBoard] As String = "BulletinBoard"

#End Region

#Region " Values "
        ''' <summary>
        ''' Category[Functional]
        ''' </summary>
        ''' <remarks></remarks>
        Private myCategory As String = "Functional"
        ''' <summary>
        ''' BoxType
        ''' </summary>
        ''' <remarks></remarks>
        Private myBoxType As String = [BoxType_User]
        ''' <summary>
        ''' Attribute
        ''' </summary>
        ''' <remarks></remarks>
        Private myAttribute As String = [Attribute_Public]
#End Region

#Region " Properties "
        ''' <summary>
        ''' Category[Functional]
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Category() As String
            Get
                Return (myCategory)
            End Get
            Set(ByVal Value As String)
                myCategory = Value
            End Set
        End Property
        ''' <summary>
        ''' BoxType
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property BoxType() As String
            Get
                Return (myBoxType)
            End Get
            Set(ByVal Value As String)
                myBoxType = Value
            End Set
        End Property
        ''' <summary>
        ''' Attribute
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property Attribute() As String
            Get
                Return (myAttribute)
            End Get
            Set(ByVal Value As String)
                myAttribute = Value
            End Set
        End Property
#End Region

        ''' <summary>
        ''' The field initialisers give every new attribute the values Functional, User and Public;
        ''' callers that need another box type must set it.
        ''' </summary>
        Public Sub New()
        End Sub

#Region " Methods "
        ''' <summary>
        ''' Copy
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBoxAttribute
            ' A new instance starts as Category Functional, BoxType User and Attribute Public,
            ' then each value is overwritten from this one. Strings are immutable, so the copy is
            ' independent.
            Dim objBoxAttribute As New CBoxAttribute

            'PROPERTY
            objBoxAttribute.Category = Category
            objBoxAttribute.BoxType = BoxType
            objBoxAttribute.Attribute = Attribute

            Return (objBoxAttribute)

        End Function
        ''' <summary>
        ''' Equals
        ''' </summary>
        ''' <param name="objInfo"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            ' Ordinal and case-sensitive, so "public" does not equal Attribute_Public. objInfo set
            ' to Nothing, or a property on this side set to Nothing, throws NullReferenceException
            ' instead of returning False.
            With objInfo
                If Category.Equals(objInfo.Category) = False Then Return False
                If BoxType.Equals(objInfo.BoxType) = False Then Return False
                If Attribute.Equals(objInfo.Attribute) = False Then Return False
            End With

            Return (True)
        End Function
#End Region

    End Class

End Namespace

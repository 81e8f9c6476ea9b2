' Holds three descriptive strings for a box, Category, Type and Attribute, for XML serialization.
' The constructor calls SetDefault, so a new instance reads "Functional", "User" and "Public".
' Copy duplicates the three strings, and Equals compares them in the same order.
Imports System.Xml.Serialization

Namespace Address.Parameter
    ''' <summary>
    ''' BoxAttribute
    ''' </summary>
    <XmlTypeAttribute(Namespace:="DataObjectV30B.Device.Address.Parameter")> _
    Public Class CBoxAttribute

    #Region "Member"
        Private myCategory As String
        Private myType As String
        Private myAttribute As String
    #End Region

    #Region "Property"
        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal Value As String)
                myCategory = Value
            End Set

        End Property

        Public Property Type() As String
            Get
                Return myType
            End Get
            Set(ByVal Value As String)
                myType = Value
            End Set

        End Property

        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal Value As String)
                myAttribute = Value
            End Set

        End Property
    #End Region

    #Region "Constructor"
        Public Sub New()
            SetDefault()
        End Sub
    #End Region

    #Region "Method"
        ''' <summary>
        ''' Copies the three strings. Strings cannot be changed in place, so the copy does not
        ''' follow later changes made to this instance.
        ''' </summary>
        Public Function Copy() As CBoxAttribute
            Dim objBoxAttribute As New CBoxAttribute
            With objBoxAttribute
                .Category = Category
                .Type = Type
                .Attribute = Attribute
            End With

            Return objBoxAttribute
        End Function
        ''' <summary>
        ''' Ordinal comparison stops at the first differing field, so "user" and "User" differ.
        ''' objInfo must not be Nothing.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            Dim boxAttribute As CBoxAttribute = objInfo
            If Not Category.Equals(boxAttribute.Category) Then
                Return False
            ElseIf Not Type.Equals(boxAttribute.Type) Then
                Return False
            ElseIf Not Attribute.Equals(boxAttribute.Attribute) Then
                Return False
            End If
            boxAttribute = Nothing
            Return True
        End Function

        ''' <summary>
        ''' Overwrites all three fields, so it can also be called later to reset an instance that
        ''' has been changed or deserialized.
        ''' </summary>
        Public Sub SetDefault()
            myCategory = "Functional"
            myType = "User"
            myAttribute = "Public"
        End Sub
    #End Region

    End Class
End Namespace

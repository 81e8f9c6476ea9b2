' Describes a box's category, type and access attribute as strings, with named constants for the
' type and attribute values. New defaults to category "Functional", a user box and public access.
' XmlSerializer starts from these values, so a box read from XML without those elements keeps
' them. Copy and Equals cover all three fields and compare them as case-sensitive text.
Imports System
Imports System.Xml.Serialization

Namespace Box
<XmlTypeAttribute(Namespace:="DataObjectV30.Device.Box")> _
Public Class CBoxAttribute

#Region "Member Valiable"
    ''' <summary>
    ''' The properties are plain strings and are not checked against these constant values, so any
    ''' text can be stored.
    ''' </summary>
    Public Const Attribute_Private = "Private"
    Public Const Attribute_Public = "Public"
    Public Const Attribute_PrivateAndPublic = "PrivateAndPublic"
    Public Const Attribute_AllAttribute = "AllAttribute"
    Public Const Attribute_Group = "Group"
    Public Const Attribute_GroupAndPublic = "GroupAndPublic"
    Public Const Attribute_GroupAndPrivate = "GroupAndPrivate"

    Public Const BoxType_User = "User"
    Public Const BoxType_Relay = "Relay"
    Public Const BoxType_BulletinBoard = "BulletinBoard"

    Private myCategory As String
    Private myBoxType As String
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

    Public Property BoxType() As String
        Get
            Return myBoxType
        End Get
        Set(ByVal Value As String)
            myBoxType = Value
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

#Region "New()"
    Public Sub New()
        myCategory = "Functional"
        myBoxType = BoxType_User
        myAttribute = Attribute_Public
    End Sub

#End Region

    Public Function Copy() As CBoxAttribute
        Dim objCopy As New CBoxAttribute
        With objCopy
            .Category = Category
            .BoxType = BoxType
            .Attribute = Attribute
        End With
        Return objCopy
    End Function

    ''' <summary>
    ''' Checks category, then box type, then attribute, and returns False at the first difference.
    ''' objInfo and all three fields on both sides must be non-Nothing.
    ''' </summary>
    Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
        With objInfo
            If Not Me.Category.Equals(.Category) Then Return False
            If Not Me.BoxType.Equals(.BoxType) Then Return False
            If Not Me.Attribute.Equals(.Attribute) Then Return False
        End With
        Return True
    End Function
End Class
End Namespace

' Describes a box by category, type and attribute strings for XML serialization, defaulting to
' category "Functional", a user box and the public attribute. Copy makes a new instance with the
' same three strings, and Equals compares them one by one.
Imports System.Xml.Serialization

Namespace Box
    <XmlType(Namespace:="DataObjectV54.Device.Box")> Public Class CBoxAttribute
#Region "Field"
        Private myCategory As String
        Private myBoxType As String
        Private myAttribute As String
#End Region

#Region "Constants"
        ''' <summary>
        ''' Text values for Attribute; Equals compares them as exact strings, and the constructor
        ''' picks Attribute_Public.
        ''' </summary>
        Public Const Attribute_Private As String = "Private"        '(àÈì¯Ç 1)
        Public Const Attribute_Public As String = "Public"          '(åˆóòóp 2)
        Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic" '(ç¨ì 3)
        Public Const Attribute_AllAttribute As String = "AllAttribute"         '(ëSééë  4)
        Public Const Attribute_Group As String = "Group"                       '(ånéôíË 5)
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"     '(ånéôíË+åˆóòóp 6)
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"   '(ånéôíË+ç¨ì 7)

        ''' <summary>
        ''' Text values for BoxType; the constructor picks BoxType_User.
        ''' </summary>
        Public Const BoxType_User As String = "User"                '(ÉÜÅ[ÉUÅ[É{ÉbÉNÉX 1)
        Public Const BoxType_Relay As String = "Relay"              '(íÜåpÉ{ÉbÉNÉX 2)
        Public Const BoxType_BulletinBoard As String = "BulletinBoard" '(ìfé¶îÑÉ{ÉbÉNÉX 3)
#End Region

#Region "Properties"
        Public Property Category() As String
            Get
                Return myCategory
            End Get
            Set(ByVal value As String)
                myCategory = value
            End Set
        End Property
        Public Property BoxType() As String
            Get
                Return myBoxType
            End Get
            Set(ByVal value As String)
                myBoxType = value
            End Set
        End Property
        Public Property Attribute() As String
            Get
                Return myAttribute
            End Get
            Set(ByVal value As String)
                myAttribute = value
            End Set
        End Property
#End Region

        Public Sub New()
            ' With these defaults, any two newly constructed instances compare equal.
            myCategory = "Functional"
            myBoxType = BoxType_User
            myAttribute = Attribute_Public
        End Sub

        Public Function Copy() As CBoxAttribute
            Dim retObj As New CBoxAttribute
            With retObj
                .Category = Me.Category
                .BoxType = Me.BoxType
                .Attribute = Me.Attribute
            End With
            Return retObj
        End Function

        Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            ' objInfo and all three of this instance's fields must be non-Nothing, because they
            ' are read without checks. String.Equals is ordinal and case-sensitive, so "public"
            ' does not equal Attribute_Public.
            With objInfo
                If Not (Me.Category.Equals(.Category)) Then Return False
                If Not (Me.BoxType.Equals(.BoxType)) Then Return False
                If Not (Me.Attribute.Equals(.Attribute)) Then Return False
            End With
            Return True
        End Function
    End Class
End Namespace

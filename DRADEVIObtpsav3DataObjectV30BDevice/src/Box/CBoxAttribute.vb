' Describes a box by category, box type and attribute, all held as text, and publishes the
' expected type and attribute values as constants. The constructor starts from "Functional", the
' user type and the public attribute. Copy and Equals handle the three fields the same way. The
' setters accept any string, so nothing here checks a value against the constants.
Imports System.Collections
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common

Namespace Box
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.Box")> _
    Public Class CBoxAttribute


        ''' <summary>
        ''' Values meant for Attribute, with their meaning in the side comments; the constructor
        ''' uses Attribute_Public as the default.
        ''' </summary>
        Public Const Attribute_Private As String = "Private"       '管理者：専用
        Public Const Attribute_Public As String = "Public"         '公開
        Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"  '管理者：専用/公開(P&P)
        Public Const Attribute_AllAttribute As String = "AllAttribute"   'すべての属性が設定可能(Group APW)
        Public Const Attribute_Group As String = "Group"            'Group & Public
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"   'Group & Public
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"  'Group & Private

        ''' <summary>
        ''' Values meant for BoxType; the constructor uses BoxType_User as the default.
        ''' </summary>
        Public Const BoxType_User As String = "User"
        Public Const BoxType_Relay As String = "Relay"
        Public Const BoxType_BulletinBoard As String = "BulletinBoard"


        '--------------------------------------------------
        ' コンストラクタ
        '--------------------------------------------------
        Public Sub New()
            myCategory = "Functional"
            myBoxType = BoxType_User
            myAttribute = Attribute_Public
        End Sub
        ''' <summary>
        ''' Only strings are copied, so the duplicate is independent of this instance.
        ''' </summary>
        Public Function Copy() As CBoxAttribute
            Dim cln As New CBoxAttribute
            With cln
                .Category = Me.Category
                .BoxType = Me.BoxType
                .Attribute = Me.Attribute
            End With
            Return cln
        End Function

        ''' <summary>
        ''' Ordinal, case-sensitive text comparison, so "public" does not match Attribute_Public.
        ''' The argument and this instance's fields must not be Nothing, or String.Equals throws.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
            With objInfo
                If Me.Category.Equals(objInfo.Category) = False Then Return False
                If Me.BoxType.Equals(objInfo.BoxType) = False Then Return False
                If Me.Attribute.Equals(objInfo.Attribute) = False Then Return False
            End With
            Return True
        End Function

        Private myCategory As String
        Private myBoxType As String
        Private myAttribute As String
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
    End Class
End Namespace

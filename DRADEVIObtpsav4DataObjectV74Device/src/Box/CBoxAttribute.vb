' Holds one box's category, box type and attribute as plain strings, serialized as XML under the
' DataObjectV74.Device.Box namespace. The public constants give names to the attribute and
' box-type strings, but the setters store any string without checking it against them. Copy builds
' a fresh instance from the three values. Equals compares the three values in a fixed order. The
' parameterless constructor and the read/write properties are what XmlSerializer needs to rebuild
' the object.
Imports System.Xml.Serialization

Namespace Box
	''' <summary>
	''' 登録ボックス属性情報
	''' </summary>
	''' <remarks></remarks>
	<XmlType(Namespace:="DataObjectV74.Device.Box")> _
	Public Class CBoxAttribute
        ''' <summary>属性_Private</summary>
		Public Const Attribute_Private As String = "Private"

        ''' <summary>属性_Public</summary>
		Public Const Attribute_Public As String = "Public"

        ''' <summary>属性_PrivateAndPublic</summary>
		Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"

        ''' <summary>属性_AllAttribute</summary>
		Public Const Attribute_AllAttribute As String = "AllAttribute"

        ''' <summary>属性_Group</summary>
		Public Const Attribute_Group As String = "Group"

        ''' <summary>属性Group</summary>
		Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"

        ''' <summary>属性Group</summary>
		Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"

        ''' <summary>ボックスタイプ_User</summary>
		Public Const BoxType_User As String = "User"

        ''' <summary>ボックスタイプ_Relay</summary>
		Public Const BoxType_Relay As String = "Relay"

		''' <summary>ボックスタイプ_BulletinBoard</summary>
        Public Const BoxType_BulletinBoard As String = "BulletinBoard"


        ''' <summary>ボックス種類</summary>
        Private myCategory As String = "Functional"

        ''' <summary>
		''' ボックス種類
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Category() As String
			Get
				Return myCategory
			End Get
			Set(ByVal Value As String)
				myCategory = Value
			End Set
		End Property

		''' <summary>ボックスタイプ</summary>
		Private myBoxType As String = BoxType_User

		''' <summary>
		''' ボックスタイプ
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property BoxType() As String
			Get
				Return myBoxType
			End Get
			Set(ByVal Value As String)
				myBoxType = Value
			End Set
		End Property

		''' <summary>属性</summary>
		Private myAttribute As String = Attribute_Public

		''' <summary>
		''' 属性
		''' </summary>
		''' <value></value>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Property Attribute() As String
			Get
				Return myAttribute
			End Get
			Set(ByVal Value As String)
				myAttribute = Value
			End Set
		End Property

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
		Public Sub New()
			' 規定値
		End Sub

		''' <summary>
		''' ボックス属性情報コピー
		''' </summary>
		''' <returns>ボックス属性情報オブジェクト</returns>
		Public Function Copy() As CBoxAttribute
			Dim objTmp As CBoxAttribute = Nothing
			' A new instance starts with Category "Functional", BoxType "User" and Attribute
			' "Public". The next three lines overwrite all of those defaults.
			objTmp = New CBoxAttribute()
			' Strings are immutable, so copying the references gives an independent object:
			' setting a property on the copy never changes this one.
			objTmp.Category = Category
			objTmp.BoxType = BoxType
			objTmp.Attribute = Attribute
			Return objTmp
		End Function

		''' <summary>
		''' ボックス属性情報等値比較メソッド
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>等しければtrue</returns>
		Public Overloads Function Equals(ByVal objInfo As CBoxAttribute) As Boolean

			' objInfo must not be Nothing, and neither may this instance's three strings, because
			' each is dereferenced directly. A Nothing property on objInfo just compares unequal.
			With objInfo
				' String.Equals is ordinal and case-sensitive, so "public" does not match
				' Attribute_Public ("Public"). The first mismatching field returns False at once.
				If Me.Category.Equals(.Category) = False Then
					Return False
				End If
				If Me.BoxType.Equals(.BoxType) = False Then
					Return False
				End If
				If Me.Attribute.Equals(.Attribute) = False Then
					Return False
				End If
			End With

			' This is reached only when Category, BoxType and Attribute all match exactly.
			Return True
		End Function

	End Class
End Namespace

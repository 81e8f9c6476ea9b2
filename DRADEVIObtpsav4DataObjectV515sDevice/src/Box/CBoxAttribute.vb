' Describes a box's category, box type and attribute as three strings, with public constants for
' the allowed type and attribute values. The constructor fills every field, so a fresh instance
' can go straight into Copy or Equals. Copy builds a new instance field by field, and Equals
' compares the same three fields in the same order.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace Box

	'*****************************************************************************
	'*　機能：ボックス種別情報
	'*****************************************************************************
	<XmlType(Namespace:="DataObjectV515s.Device.Box")> _
	Public Class CBoxAttribute

		''' <summary>
		''' Allowed text values for Attribute. Nothing here checks that Attribute holds one of them,
		''' because the setter takes any string.
		''' </summary>
		Public Const Attribute_Private As String = "Private"
		Public Const Attribute_Public As String = "Public"
		Public Const Attribute_PrivateAndPublic As String = "PrivateAndPublic"
		Public Const Attribute_AllAttribute As String = "AllAttribute"
        Public Const Attribute_Group As String = "Group"
        Public Const Attribute_GroupAndPublic As String = "GroupAndPublic"
        Public Const Attribute_GroupAndPrivate As String = "GroupAndPrivate"

		''' <summary>
		''' Allowed text values for BoxType. The constructor picks User as the default.
		''' </summary>
		Public Const BoxType_User As String = "User"
		Public Const BoxType_Relay As String = "Relay"
		Public Const BoxType_BulletinBoard As String = "BulletinBoard"

#Region "Field"

        '----------------------------------------------
		' Category
		'----------------------------------------------
		Private myCategory As String
		Public Property Category() As String
			Get
				Return myCategory
			End Get
			Set(ByVal Value As String)
				myCategory = Value
			End Set
		End Property

		'----------------------------------------------
		' BoxType
		'----------------------------------------------
		Private myBoxType As String
		Public Property BoxType() As String
			Get
				Return myBoxType
			End Get
			Set(ByVal Value As String)
				myBoxType = Value
			End Set
		End Property

		'----------------------------------------------
		' Attribute
		'----------------------------------------------
		Private myAttribute As String
		Public Property Attribute() As String
			Get
				Return myAttribute
			End Get
			Set(ByVal Value As String)
				myAttribute = Value
			End Set
		End Property


#End Region

        '----------------------------------------------
        ' Constructor
        ' Create a new instance
        '----------------------------------------------
        Public Sub New()
            ' Defaults keep all three fields non-Nothing. Equals relies on this, because it calls
            ' String.Equals on its own fields.
            myCategory = "Functional"
            myBoxType = BoxType_User
            myAttribute = Attribute_Public
        End Sub

		'****************************************************************************
		' Copy インスタンスのコピーを作成するメソッド
		'
		' In：なし
		' Ret：コピーされたインスタンス
		'****************************************************************************
		Public Function Copy() As CBoxAttribute

			' CopyTo a new instance 
			Dim instance As New CBoxAttribute

			' Strings are immutable, so the copy shares no state the original could change later.
			With instance
				.Category = Category
				.BoxType = BoxType
				.Attribute = Attribute
			End With

			' return new instance
			Return instance
		End Function

		''' <summary>
		''' The checks are ordinal and case-sensitive and stop at the first field that differs. For
		''' example, Attribute "public" against "Public" returns False. A Nothing argument or a
		''' Nothing field on Me raises NullReferenceException.
		''' </summary>
		Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
			With objInfo
				If Not (Me.Category.Equals(.Category)) Then
					Return False
				End If
				If Not (Me.BoxType.Equals(.BoxType)) Then
					Return False
				End If
				If Not (Me.Attribute.Equals(.Attribute)) Then
					Return False
				End If
			End With

			Return True
		End Function


	End Class

End Namespace

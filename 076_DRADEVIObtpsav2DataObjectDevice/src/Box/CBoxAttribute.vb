' Describes a box's category, kind and access attribute as strings serialized into the Box XML
' namespace. The public constants give the texts for attribute and box kind. A new instance starts
' as a public user box in the "Functional" category, and Copy and Equals use the same three
' properties.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' Box属性クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBoxAttribute

#Region "定数定義"
    ''' <summary>プライベート</summary>
    Public Const Attribute_Private As String = "Private"

    ''' <summary>パブリック</summary>
    Public Const Attribute_Public As String = "Public"

    ''' <summary>ユーザBox</summary>
    Public Const BoxType_User As String = "User"

    ''' <summary>リレーBox</summary>
    Public Const BoxType_Relay As String = "Relay"

    ''' <summary>電子掲示板Box</summary>
    Public Const BoxType_BulletinBoard As String = "BulletinBoard"

#End Region

#Region "ProtectedメンバーVariables"
    ''' <summary>
    ''' Category's default has no constant in this class, so its values are plain strings.
    ''' </summary>
    Private myCategory As String = "Functional"
    ''' <summary>
    ''' Kind and attribute default to the constants, so they stay in step if a constant's text
    ''' changes.
    ''' </summary>
    Private myBoxType As String = BoxType_User
    Private myAttribute As String = Attribute_Public
#End Region

#Region "Propertyの定義"
    ''' <summary>カテゴリ</summary>
    Public Property Category() As String
      Get
        Return myCategory
      End Get
      Set(ByVal value As String)
        myCategory = value
      End Set
    End Property

    ''' <summary>Box種別</summary>
    Public Property BoxType() As String
      Get
        Return myBoxType
      End Get
      Set(ByVal value As String)
        myBoxType = value
      End Set
    End Property

    ''' <summary>Box属性</summary>
    Public Property Attribute() As String
      Get
        Return myAttribute
      End Get
      Set(ByVal value As String)
        myAttribute = value
      End Set
    End Property
#End Region

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' 値のコピーを返す
    ''' </summary>
    ''' <returns>クラスのコピー</returns>
    Public Function Copy() As CBoxAttribute
      ' All three values are strings, so copying each property yields an independent object.
      Dim retInfo As New CBoxAttribute
      With retInfo
        .Category = Me.Category
        .BoxType = Me.BoxType
        .Attribute = Me.Attribute
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBoxAttribute) As Boolean
      ' Returns False at the first mismatch under case-sensitive String.Equals, so "public" does
      ' not equal Attribute_Public ("Public"). Nothing for objInfo raises NullReferenceException.
      With objInfo
        If Not Me.Category.Equals(.Category) Then
          Return False
        End If
        If Not Me.BoxType.Equals(.BoxType) Then
          Return False
        End If
        If Not Me.Attribute.Equals(.Attribute) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace

' Holds a box's name together with its CBoxAttribute, both serialized in the Box XML namespace. It
' copies or compares them together, passing the attribute to CBoxAttribute's Copy and Equals.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' Box 一般情報クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CCommonBoxInf

#Region "ProtectedメンバーVariables"
    Private myBoxName As String = ""
    ''' <summary>
    ''' Created with the instance, so a new box is a public user box in the "Functional" category
    ''' until changed.
    ''' </summary>
    Private myBoxAttribute As New CBoxAttribute
#End Region

#Region "Propertyの定義"
    Public Property BoxName() As String
      Get
        Return myBoxName
      End Get
      Set(ByVal value As String)
        myBoxName = value
      End Set
    End Property

    Public Property BoxAttribute() As CBoxAttribute
      Get
        Return myBoxAttribute
      End Get
      Set(ByVal value As CBoxAttribute)
        myBoxAttribute = value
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
    Public Function Copy() As CCommonBoxInf
      Dim retInfo As New CCommonBoxInf
      With retInfo
        .BoxName = Me.BoxName
        ' The attribute goes through its Copy rather than being shared.
        .BoxAttribute = Me.BoxAttribute.Copy
      End With
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CCommonBoxInf) As Boolean
      ' The name is compared case-sensitively first, then the attribute; Nothing for objInfo
      ' raises NullReferenceException.
      With objInfo
        If Not Me.BoxName.Equals(.BoxName) Then
          Return False
        End If
        If Not Me.BoxAttribute.Equals(.BoxAttribute) Then
          Return False
        End If
      End With
      Return True
    End Function

  End Class
End Namespace

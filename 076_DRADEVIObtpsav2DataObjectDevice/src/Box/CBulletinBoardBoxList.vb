' Ordered list of CBoxInfo entries for bulletin-board boxes, built on CollectionBase with typed
' access. Its public Add and Integer indexer let XmlSerializer treat it as a list. It has the same
' element-wise Copy and Equals as the relay box list, both relying on CBoxInfo's own methods.
Imports System.Xml.Serialization

Namespace Box
  ''' <summary>
  ''' 電子掲示板Box一覧クラス
  ''' </summary>
  <XmlType(Namespace:="DataObject.Device.Box")> _
  Public Class CBulletinBoardBoxList
    Inherits CollectionBase

    ''' <summary>[]アクセス用プロパティ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CBoxInfo
      Get
        ' An out-of-range index raises ArgumentOutOfRangeException from the underlying list.
        Return CType(List(index), CBoxInfo)
      End Get
      Set(ByVal value As CBoxInfo)
        List(index) = value
      End Set
    End Property

    ''' <summary>
    ''' Itemの追加
    ''' </summary>
    ''' <param name="value">追加するItem</param>
    ''' <returns>追加を行ったIndex番号</returns>
    Public Function Add(ByVal value As CBoxInfo) As Integer
      Return List.Add(value)
    End Function

    ''' <summary>
    ''' Item検索
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>対象のIndex番号</returns>
    Public Function IndexOf(ByVal value As CBoxInfo) As Integer
      ' Search and removal use Object.Equals, which CBoxInfo does not override, so only the same
      ' instance is found and never an equal copy.
      Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Item挿入
    ''' </summary>
    ''' <param name="index">挿入するIndex番号</param>
    ''' <param name="value">挿入するItem</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
      List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' Item削除
    ''' </summary>
    ''' <param name="value">削除するItem</param>
    Public Sub Remove(ByVal value As CBoxInfo)
      List.Remove(value)
    End Sub

    ''' <summary>
    ''' 対象Itemが存在するかの確認
    ''' </summary>
    ''' <param name="value">検索するItem</param>
    ''' <returns>True:存在する/False:存在しない</returns>
    Public Function Contains(ByVal value As CBoxInfo) As Boolean
      Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コレクション内容のコピーを返す
    ''' </summary>
    ''' <returns>コレクションのコピー</returns>
    Public Function Copy() As CBulletinBoardBoxList
      ' Copies each box through CBoxInfo.Copy in order, so the new list shares no box object with
      ' this one.
      Dim retInfo As New CBulletinBoardBoxList
      For i As Integer = 0 To Me.Count - 1
        retInfo.Add(Me.Item(i).Copy)
      Next
      Return retInfo
    End Function

    ''' <summary>
    ''' 値の比較
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>True：同一内容である/False：異なる内容である</returns>
    Public Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
      ' A Nothing argument or a different count returns False before any element is compared.
      If objInfo Is Nothing Then
        Return False
      End If
      If objInfo.Count <> Me.Count Then
        Return False
      End If
      For i As Integer = 0 To Me.Count - 1
        ' Compared by position, so the same boxes in a different order are unequal.
        If Not objInfo.Item(i).Equals(Me.Item(i)) Then
          Return False
        End If
      Next
      Return True
    End Function

  End Class
End Namespace

''' <summary>制約条件定義コレクション</summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device")> _
Public Class CConstraintsDataList
  Inherits CollectionBase

  ''' <summary>
  ''' Typed view over CollectionBase's inner list; the getter casts the stored object, and an index
  ''' outside 0 to Count - 1 throws ArgumentOutOfRangeException.
  ''' </summary>
  Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
    Get
      Return CType(List(index), Constraints.CConstraintsDataInf)
    End Get
    Set(ByVal value As Constraints.CConstraintsDataInf)
      List(index) = value
    End Set
  End Property

#Region " public function "

  ''' <summary>
  ''' Returns the zero-based index at which the element was appended.
  ''' </summary>
  Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer

    Return Me.List.Add(value)

  End Function

  Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer

    Return Me.List.IndexOf(value)

  End Function

  Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)

    Me.List.Insert(index, value)

  End Sub

  Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)

    Me.List.Remove(value)

  End Sub

  Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean

    Return Me.List.Contains(value)

  End Function

#End Region

#Region " public function "

  ''' <summary>機能情報の新規作成、情報コピー</summary>
  Public Function Copy() As CConstraintsDataList
    Dim resultObj As New CConstraintsDataList

    ' Copies element by element in order, calling each element's own Copy, so the new list has the
    ' same count and order.
    For index As Integer = 0 To Me.Count - 1
      resultObj.Add(Me.Item(index).Copy)
    Next
    Return resultObj

  End Function

  ''' <summary>
  ''' Nothing or a different count gives False; otherwise elements are compared pairwise by
  ''' position, so the same elements in another order are not equal. Two empty lists are equal.
  ''' </summary>
  Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
    If (objInfo Is Nothing) Then
      Return False
    End If
    If (objInfo.Count <> Me.Count) Then
      Return False
    End If
    For index As Integer = 0 To Me.Count - 1
      If (objInfo.Item(index).Equals(Me.Item(index)) = False) Then
        Return False
      End If
    Next
    Return True
  End Function

#End Region

End Class

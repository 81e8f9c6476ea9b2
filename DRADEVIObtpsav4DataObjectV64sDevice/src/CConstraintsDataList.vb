Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Constraints

''' <summary>
''' 制約情報リスト
''' </summary>
<XmlTypeAttribute(Namespace:="DataObjectV64s.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    ''' <summary>
    ''' インデクサ
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException.
            Return CType(List(index), CConstraintsDataInf)
        End Get
        Set(ByVal Value As CConstraintsDataInf)
            List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' 追加
    ''' </summary>
    ''' <param name="value">追加する制約情報</param>
    ''' <returns>追加された位置 (index)</returns>
    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        ' CollectionBase validates the value, so adding Nothing throws ArgumentNullException.
        Return List.Add(value)
    End Function

    ''' <summary>
    ''' コレクションの指定した値が最初に現れる位置の index を返します
    ''' </summary>
    ''' <param name="value">検索する制約情報</param>
    ''' <returns>最初の出現位置の index。見つからなかった場合は -1</returns>
    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        ' The search uses the elements' Object.Equals, not the typed Equals that this class's
        ' Equals calls.
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' 指定した index の位置に、指定した値を挿入します
    ''' </summary>
    ''' <param name="index">挿入する位置 (index)</param>
    ''' <param name="value">挿入する制約情報</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' コレクションから指定した要素を削除します
    ''' </summary>
    ''' <param name="value">削除する制約情報</param>
    Public Sub Remove(ByVal value As CConstraintsDataInf)
        ' CollectionBase throws ArgumentException when the value is not in the list.
        List.Remove(value)
    End Sub

    ''' <summary>
    ''' 指定した値がコレクション中にあれば True
    ''' </summary>
    ''' <param name="value">検索する制約情報</param>
    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <returns>コピーされた CConstraintsDataList オブジェクト</returns>
    Public Function Copy() As CConstraintsDataList
        ' The elements are copied one by one in the same order, so the new list has the same
        ' Count and positions.
        Dim objectInfo As New CConstraintsDataList
        Dim i As Integer

        For i = 0 To Count - 1
            objectInfo.Add(Me(i).Copy)
        Next

        Return objectInfo
    End Function

    ''' <summary>
    ''' 比較
    ''' </summary>
    ''' <param name="objInfo">比較されるオブジェクト</param>
    ''' <returns>True: 同一である false: 同一でない</returns>
    Public Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean

        ' Unlike the wrapper classes, this returns False for Nothing instead of throwing.
        If objInfo Is Nothing Then Return False
        If objInfo.Count <> Count Then Return False

        For i As Integer = 0 To Count - 1
            ' The comparison depends on order, so the same elements in a different order
            ' compare unequal. Each element of objInfo decides equality through its own
            ' Equals.
            If objInfo.Item(i).Equals(Me(i)) = False Then Return False
        Next

        Return True
    End Function

End Class

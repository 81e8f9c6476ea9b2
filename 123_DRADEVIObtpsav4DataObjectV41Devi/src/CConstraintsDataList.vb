' Typed list of CConstraintsDataInf items built on CollectionBase, and the Imports brings that
' item type into scope. Add, IndexOf, Insert, Remove and Contains pass straight to the underlying
' list. Copy and Equals walk the items by index, so both depend on the item type's own Copy and
' Equals.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.Constraints

''' <summary>
''' 利用制約リスト（コレクション）
''' </summary>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV41.Device")> _
Public Class CConstraintsDataList
    Inherits CollectionBase

    ''' <summary>デフォルトコンストラクタ</summary>
    Public Sub New()
    End Sub
    ''' <summary>
    ''' インデックスより値を取得する
    ''' </summary>
    Default Public Property Item(ByVal index As Integer) As CConstraintsDataInf
        Get
            ' Reads cast the stored object back to CConstraintsDataInf. An index outside 0 to
            ' Count-1 throws ArgumentOutOfRangeException.
            Return CType(List(index), CConstraintsDataInf)
        End Get
        Set(ByVal value As CConstraintsDataInf)
            List(index) = value
        End Set
    End Property
    ''' <summary>
    ''' データを追加する
    ''' </summary>
    ''' <param name="value">データ</param>
    ''' <returns>インデックス番号</returns>
    Public Function Add(ByVal value As CConstraintsDataInf) As Integer
        ' Returns the new item's index, which equals the previous Count. Adding Nothing throws
        ' ArgumentNullException through CollectionBase's default validation.
        Return List.Add(value)
    End Function
    ''' <summary>
    ''' データからインデックス番号を取得する
    ''' </summary>
    ''' <param name="value">データ</param>
    ''' <returns>インデックス番号</returns>
    Public Function IndexOf(ByVal value As CConstraintsDataInf) As Integer
        ' Matching uses the items' Equals(Object), as the underlying ArrayList does, and gives -1
        ' when nothing matches.
        Return List.IndexOf(value)
    End Function
    ''' <summary>
    ''' データを挿入する
    ''' </summary>
    ''' <param name="index">インデックス</param>
    ''' <param name="value">データ</param>
    Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsDataInf)
        List.Insert(index, value)
    End Sub
    ''' <summary>
    ''' データを削除する
    ''' </summary>
    ''' <param name="value">処理名Value</param>
    Public Sub Remove(ByVal value As CConstraintsDataInf)
        List.Remove(value)
    End Sub
    ''' <summary>
    ''' データが存在するか
    ''' </summary>
    ''' <param name="value">処理名Value</param>
    ''' <returns>検索対象が存在する場合、true</returns>
    Public Function Contains(ByVal value As CConstraintsDataInf) As Boolean
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' 複製する
    ''' </summary>
    ''' <returns>複製した自身のインスタンス</returns>
    Public Overloads Function Copy() As CConstraintsDataList
        Dim ret As New CConstraintsDataList()

        ' Me(idx) uses the default Item property. The copies keep the source order, and an empty
        ' list yields an empty copy.
        For idx As Integer = 0 To Count - 1 '制約リストは利用制約データを全てコピーする。
            ret.Add(Me(idx).Copy())
        Next

        Return ret
    End Function
    ''' <summary>
    ''' データを比較する
    ''' </summary>
    ''' <param name="objInfo">比較対象クラス</param>
    ''' <returns>データが等しい場合、true</returns>
    Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
        ' Nothing and a different length give False before any item is compared.
        If (objInfo Is Nothing) Then
            Return False
        End If
        If (objInfo.Count <> Me.Count) Then
            Return False
        End If
        ' Items are compared pairwise by index, so equal items in a different order make the lists
        ' unequal.
        For i As Integer = 0 To Count - 1
            If (Not objInfo(i).Equals(Me(i))) Then
                Return False
            End If
        Next
        Return True
    End Function

End Class

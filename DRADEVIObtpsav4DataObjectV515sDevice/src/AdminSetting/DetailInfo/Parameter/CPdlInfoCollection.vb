' Gives a typed list of CPdlInfo on top of CollectionBase, casting to and from CPdlInfo over the
' inner List in each member. Copy clones each element through CPdlInfo.Copy, and Equals compares
' two collections first by count and then element by element at the same positions.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common

Namespace AdminSetting.DetailInfo.Parameter

    ''' <summary>PDL情報コレクション(Common)</summary>
    <XmlType(Namespace:="DataObjectV515s.Device.AdminSetting.DetailInfo.Parameter")> _
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CPdlInfo)
            End Get
            Set(ByVal value As CPdlInfo)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As CPdlInfo) As Integer
            ' CollectionBase's default validation rejects Nothing with ArgumentNullException. The
            ' return value is the new element's index, for example 2 when two items were already
            ' present.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            ' Matches by Object.Equals, which CPdlInfo does not override, so only the same
            ' instance is found; an equal-valued clone gives -1.
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CPdlInfo)
            ' Also matches by reference; CollectionBase throws ArgumentException when the instance
            ' is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            ' Reference-based as well, so Contains(x.Copy()) is False even when x is in the list.
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CPdlInfoCollection : 複製されたオブジェクト</returns>
        Public Function Copy() As CPdlInfoCollection
            Dim thisObj As CPdlInfoCollection = New CPdlInfoCollection()
            ' Each element goes through CPdlInfo.Copy, so the new collection holds new CPdlInfo
            ' objects rather than the originals.
            For i As Integer = 0 To Me.Count - 1
                thisObj.Add(Me.Item(i).Copy())
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If objInfo Is Nothing Then Return False
            ' A different count means not equal before any element is examined.
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Position matters, so [A, B] and [B, A] compare unequal. Unlike IndexOf and
                ' Contains, each pair is compared by value through CPdlInfo.Equals.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace

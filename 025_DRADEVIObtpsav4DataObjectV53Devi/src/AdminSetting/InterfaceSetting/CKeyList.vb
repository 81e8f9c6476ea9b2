' Typed list of CKey entries built on CollectionBase, whose protected List does the storage while
' these wrappers fix the element type to CKey. Add, Insert, IndexOf, Contains and Remove pass
' straight through to that list. Lookups therefore match by reference, because CKey only declares
' Equals(CKey) and does not override Object.Equals. Copy and Equals, by contrast, work on values
' through CKey.Copy and CKey.Equals, position by position.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common

Namespace AdminSetting.InterfaceSetting

    ''' <summary>キー リスト(Common)</summary>
    <XmlType(Namespace:="DataObjectV53.Device.AdminSetting.InterfaceSetting")> _
    Public Class CKeyList
        Inherits CollectionBase

        ''' <summary>indexerプロパティ</summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                ' The stored object is cast back to CKey. An index outside 0 to Count - 1 makes
                ' the underlying list throw ArgumentOutOfRangeException.
                Return CType(List.Item(index), CKey)
            End Get
            Set(ByVal value As CKey)
                List.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 要素を末尾に追加するメソッド
        ''' </summary>
        ''' <param name="value">追加する値</param>
        ''' <returns>追加されたインデックス番号</returns>
        Public Function Add(ByVal value As CKey) As Integer
            ' Returns the new element's position, which equals the count before the call: on an
            ' empty list the first Add returns 0 and the next returns 1. CollectionBase rejects
            ' Nothing with ArgumentNullException.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' 要素を検索するメソッド
        ''' </summary>
        ''' <param name="value">検索する値</param>
        ''' <returns>見つかったインデックス番号</returns>
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' 要素を挿入するメソッド
        ''' </summary>
        ''' <param name="index">挿入位置</param>
        ''' <param name="value">挿入する値</param>
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            ' index may range from 0 to Count, and passing Count appends.
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 要素を削除するメソッド
        ''' </summary>
        ''' <param name="value">削除する値</param>
        Public Sub Remove(ByVal value As CKey)
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' 要素が含まれるかどうかを判断するメソッド
        ''' </summary>
        ''' <param name="value">判断する値</param>
        ''' <returns>含まれているかどうか(True：含まれている)</returns>
        Public Function Contains(ByVal value As CKey) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' 複製の作成
        ''' </summary>
        ''' <returns>CKeyList : 複製されたオブジェクト</returns>
        Public Function Copy() As CKeyList
            Dim thisObj As CKeyList = New CKeyList()
            For i As Integer = 0 To Me.Count - 1
                ' Each key is cloned, so editing an entry in the copy leaves this list's entries
                ' unchanged, and order is kept.
                thisObj.Add(Me.Item(i).Copy())
            Next
            Return thisObj
        End Function

        ''' <summary>
        ''' 等値比較
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>Boolean : True(等しい) / False(等しくない)</returns>
        Public Function Equals(ByVal objInfo As CKeyList) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                ' Entries are compared by position with CKey.Equals, so lists holding the same
                ' keys in a different order, such as A,B against B,A, are unequal.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then Return False
            Next
            Return True
        End Function

    End Class

End Namespace

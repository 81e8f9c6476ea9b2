' Keeps an ordered list of CBoxInfo objects on top of CollectionBase, with typed wrappers around
' its protected List. XmlSerializer treats the class as a collection through the public Add method
' and the integer Default Item property. Copy and Equals apply the per-box Copy and Equals to
' every element, index by index.
Imports System.Xml.Serialization

Namespace Box
    ''' <summary>
    ''' BulletinBoardBoxリスト
    ''' </summary>
    ''' <remarks></remarks>
    <XmlType(Namespace:="DataObjectV62.Device.Box")>
    Public Class CBulletinBoardBoxList
        Inherits CollectionBase
        ''' <summary>
        ''' XmlSerializer needs this public parameterless constructor to create the list before it
        ''' calls Add for each element.
        ''' </summary>
        Public Sub New()
        End Sub
        ''' <summary>
        ''' インデックス取得
        ''' </summary>
        ''' <param name="index">インデックス</param>
        ''' <value></value>
        ''' <returns>BulletinBoardBoxオブジェクト</returns>
        ''' <remarks></remarks>
        Default Public Property Item(ByVal index As Integer) As CBoxInfo
            Get
                Return CType(List.Item(index), CBoxInfo)
            End Get
            Set(ByVal Value As CBoxInfo)
                List.Item(index) = Value
            End Set
        End Property
        ''' <summary>
        ''' BulletinBoardBoxの追加
        ''' </summary>
        ''' <param name="value">追加するBulletinBoardBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function Add(ByVal value As CBoxInfo) As Integer
            ' Returns the new element's index, which is Count-1 after the call; CollectionBase
            ' refuses Nothing with an ArgumentNullException, so the list never holds a Nothing
            ' element.
            Add = List.Add(value)
        End Function
        ''' <summary>
        ''' BulletinBoardBoxのインデックスを返す
        ''' </summary>
        ''' <param name="value">BulletinBoardBox</param>
        ''' <returns>インデックス</returns>
        ''' <remarks></remarks>
        Public Function IndexOf(ByVal value As CBoxInfo) As Integer
            ' IndexOf, Contains and Remove go through the inner ArrayList, which uses
            ' Object.Equals. CBoxInfo only overloads Equals for its own type and does not override
            ' Object.Equals, so these find only the very same instance, and a Copy of a listed box
            ' gives -1 here.
            IndexOf = List.IndexOf(value)
        End Function
        ''' <summary>
        ''' 指定位置にBulletinBoardBoxを挿入する
        ''' </summary>
        ''' <param name="index">挿入するインデックス</param>
        ''' <param name="value">BulletinBoardBox</param>
        ''' <remarks></remarks>
        Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
            List.Insert(index, value)
        End Sub
        ''' <summary>
        ''' 指定したBulletinBoardBoxをリストから削除
        ''' </summary>
        ''' <param name="value">削除するBulletinBoardBox</param>
        ''' <remarks></remarks>
        Public Sub Remove(ByVal value As CBoxInfo)
            ' Removes the first slot holding this exact instance; CollectionBase throws
            ' ArgumentException when the instance is not in the list.
            List.Remove(value)
        End Sub
        ''' <summary>
        ''' 指定したBulletinBoardBoxがリストに含まれているかを返す
        ''' </summary>
        ''' <param name="value">BulletinBoardBox</param>
        ''' <returns>Trueならば含まれている</returns>
        ''' <remarks></remarks>
        Public Function Contains(ByVal value As CBoxInfo) As Boolean
            Contains = List.Contains(value)
        End Function
        ''' <summary>
        ''' 自クラスの複製を返します
        ''' </summary>
        ''' <returns>複製された自クラス</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CBulletinBoardBoxList
            ' Each element is cloned through CBoxInfo.Copy in index order, so the clone keeps
            ' order and edit flags but shares no box object with this list; an empty list gives an
            ' empty list.
            Dim clone As CBulletinBoardBoxList = New CBulletinBoardBoxList
            For i As Integer = 0 To Me.Count - 1
                clone.Add(Me.Item(i).Copy)
            Next
            Return clone
        End Function
        ''' <summary>
        ''' 渡されたオブジェクトと自クラスの内容が一致するかを返します
        ''' </summary>
        ''' <param name="objInfo">比較するオブジェクト</param>
        ''' <returns>一致する場合、True</returns>
        ''' <remarks></remarks>
        Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
            ' A Nothing argument or a different count gives False. Otherwise boxes are compared
            ' pairwise by index with CBoxInfo.Equals, so the same boxes in another order are
            ' unequal and differences only in EditFlag are ignored.
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo.Item(i).Equals(Me.Item(i)) Then
                    Return False
                End If
            Next
            Return True
        End Function
    End Class
End Namespace

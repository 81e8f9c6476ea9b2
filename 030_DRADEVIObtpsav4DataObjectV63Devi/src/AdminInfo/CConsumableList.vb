' A typed list of CConsumable built on CollectionBase, whose inner List holds the items; each
' typed member passes its call on to that list. Copy builds a new list of element copies in the
' same order. Equals checks the count and then each position, so order matters.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV63.Device.AdminInfo.Comsumable

Namespace AdminInfo
	''' <summary>
	''' 消耗品情報配列
	''' </summary>
	<XmlType(Namespace:="DataObjectV63.Device.AdminInfo")> _
    Public Class CConsumableList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' プロパティ。
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CConsumable
            Get
                ' An index outside 0 to Count-1 throws ArgumentOutOfRangeException. DirectCast
                ' throws if the inner list holds an item of another type.
                Return DirectCast(List(index), CConsumable)
            End Get
            Set(ByVal value As CConsumable)
                List(index) = value
            End Set
        End Property

        ''' <summary>
        ''' 追加関数。
        ''' </summary>
        ''' <param name="value">インスタンス</param>
        ''' <returns>インデックス</returns>
        Public Overloads Function Add(ByVal value As CConsumable) As Integer
            ' Returns the new item's position, which is the Count before the call. Duplicates are
            ' accepted, but CollectionBase validation rejects Nothing.
            Return List.Add(value)
        End Function

        ''' <summary>
        ''' インデックス取得関数。
        ''' </summary>
        ''' <param name="value">インスタンス</param>
        ''' <returns>インデックス</returns>
        Public Function IndexOf(ByVal value As CConsumable) As Integer
            Return List.IndexOf(value)
        End Function

        ''' <summary>
        ''' インサート関数。
        ''' </summary>
        Public Sub Insert(ByVal index As Integer, ByVal value As CConsumable)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' 削除関数。
        ''' </summary>
        Public Sub Remove(ByVal value As CConsumable)
            ' Removes only the first match. CollectionBase throws ArgumentException when the value
            ' is not in the list.
            List.Remove(value)
        End Sub

        ''' <summary>
        ''' インスタンス存在チェック関数。
        ''' </summary>
        ''' <param name="value">インスタンス</param>
        ''' <returns>True:存在、False:非存在</returns>
        Public Function Contains(ByVal value As CConsumable) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' コピー関数。
        ''' </summary>
        ''' <returns>インスタンスコピー</returns>
        Public Function Copy() As CConsumableList
            Dim objInfo As New CConsumableList
            'オブジェクトの数をカウント
            For i As Integer = 0 To Me.Count - 1
                ' Calls each element's own Copy, so the new list holds copies rather than the same
                ' elements. An empty list gives an empty copy.
                objInfo.Add(Me.Item(i).Copy)
            Next
            Return objInfo
        End Function

        ''' <summary>
        ''' 等価関数。
        ''' </summary>
        ''' <param name="objInfo">比較インスタンス</param>
        ''' <returns>True:等価、False:非等価</returns>
        Public Function Equals(ByVal objInfo As CConsumableList) As Boolean
            ' Nothing is unequal. For example, two lists holding the same two items in swapped
            ' order are unequal, while two empty lists are equal.
            If objInfo Is Nothing Then
                Return False
            End If
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For i As Integer = 0 To Me.Count - 1
                ' Calls Equals on the argument's element with this list's element, so each
                ' CConsumable comparison runs from the other list's side.
                If objInfo.Item(i).Equals(Me.Item(i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace

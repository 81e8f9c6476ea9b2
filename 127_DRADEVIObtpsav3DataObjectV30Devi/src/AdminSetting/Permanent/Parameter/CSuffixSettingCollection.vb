' Holds an ordered list of CSuffixSetting items on CollectionBase and exposes typed indexing,
' adding, inserting, removing and lookup. Copy clones every item through its own Copy, and Equals
' compares two collections position by position. IsError and IsEdited scan the items and stop at
' the first one in an error or edited state.
Imports System.Xml.Serialization


Namespace AdminSetting.Permanent.Parameter
	''' <summary>
	''' Suffixのコレクション
	''' </summary>
	<XmlType(Namespace:="DataObjectV30.Device.AdminSetting.Permanent.Parameter")> _
	Public Class CSuffixSettingCollection
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks></remarks>
        Public Sub New()
            MyBase.New()
        End Sub

		Default Public Property Item(ByVal index As Integer) As CSuffixSetting
			Get
				' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
				' inner list.
				Return CType(List.Item(index), CSuffixSetting)
			End Get
			Set(ByVal value As CSuffixSetting)
				List.Item(index) = value
			End Set
		End Property
		''' <summary>
		''' アイテムの追加
		''' </summary>
		''' <param name="value"></param>
		''' <returns>追加先のインデックス</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CSuffixSetting) As Integer
			' Returns the zero-based position of the new item. Adding Nothing raises
			' ArgumentNullException from CollectionBase validation.
			Return (List.Add(value))
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value"></param>
		''' <returns>あるなら対象インデックス ないなら-1</returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CSuffixSetting) As Integer
			' Searches with Object.Equals(Object), not the typed Equals overload, and returns -1
			' when nothing matches. Contains matches the same way, and Remove raises
			' ArgumentException when no item matches.
			Return (List.IndexOf(value))
		End Function

		''' <summary>
		''' アイテムの挿入
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CSuffixSetting)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' アイテムの削除
		''' </summary>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CSuffixSetting)
			List.Remove(value)
		End Sub

		''' <summary>
		'''   指定のアイテムがリストにあるか
		''' </summary>
		''' <param name="value"></param>
		''' <returns>あるならTrue</returns>
		''' <remarks></remarks>
		Public Function Contains(ByVal value As CSuffixSetting) As Boolean
            Return (List.Contains(value))
        End Function

#Region "複写処理"
        ''' <summary>
        ''' 複写処理
        ''' </summary>
        ''' <returns>複写された自身のクローン</returns>
        ''' <remarks></remarks>
        Public Function Copy() As CSuffixSettingCollection
            Dim objNew As New CSuffixSettingCollection
            For i As Integer = 0 To Count - 1
                ' Each item is cloned through CSuffixSetting.Copy, edit flags included, so changes
                ' to the copy do not reach these items.
                objNew.Add(Me.Item(i).Copy())
            Next
            Return (objNew)
        End Function

        ''' <summary>
        ''' 比較処理
        ''' </summary>
        ''' <param name="objInfo">比較対象</param>
        ''' <returns>True:内容一致 False:内容不一致</returns>
        ''' <remarks></remarks>
        Public Function Equals(ByVal objInfo As CSuffixSettingCollection) As Boolean
            '引数がNULLなら、不一致として返します
            If (objInfo Is Nothing) Then Return (False)

            '要素数が異なっていたら、不一致として返します
            If (objInfo.Count <> Me.Count) Then Return (False)

            '全要素を比較し、異なっていたら不一致として返します
            For i As Integer = 0 To Me.Count - 1
                ' Positions are compared pairwise, so a reordered list is unequal. EditFlag
                ' differences are ignored because the item comparison covers only Index and
                ' Suffix.
                If (objInfo.Item(i).Equals(Me.Item(i)) = False) Then
                    Return (False)
                End If
            Next

            Return (True)
        End Function
#End Region

        ''' <summary>
        ''' エラーかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsError() As Boolean
            '全要素を比較し、エラーかを返す
            For i As Integer = 0 To Me.Count - 1
                ' Stops at the first item in OnError or OnErrorDuplicate. An empty collection
                ' returns False.
                If (Me.Item(i).IsError = True) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

        ''' <summary>
        ''' 編集されているかを返す
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function IsEdited() As Boolean
            '全要素を比較し、編集されているかを返す
            For i As Integer = 0 To Me.Count - 1
                ' Stops at the first Modified, Appended or Deleted item.
                If (Me.Item(i).IsEdited = True) Then
                    Return (True)
                End If
            Next
            Return (False)
        End Function

	End Class
End Namespace

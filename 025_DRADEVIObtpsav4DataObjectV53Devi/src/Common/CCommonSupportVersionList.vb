' Wraps CollectionBase as a list whose typed members accept CCommonVersion items, and adds an
' element-wise Copy and an order-sensitive Equals. Add, Insert, Remove, IndexOf and Contains pass
' straight to the inner List. Lookups therefore use that list's object-level equality, not a typed
' Equals overload.
Namespace Common
	'''' <summary>複数サポートバージョンリスト</summary>
	Public Class CCommonSupportVersionList
		Inherits CollectionBase

		''' <summary>インデックスから指定オブジェクトを参照またはリストに再設定する</summary>
		''' <param name="index">インデックス</param>
		''' <value>オブジェクトのインスタンス</value>
		Public Default Property Item(ByVal index As Integer) As CCommonVersion
			Get
				' CType throws InvalidCastException if the slot holds another type. An index
				' outside 0 to Count - 1 raises ArgumentOutOfRangeException from the inner list.
				Return CType(Me.List(index), CCommonVersion)
			End Get

			Set(ByVal value As CCommonVersion)
				Me.List(index) = value
			End Set
		End Property

		''' <summary>リストの末尾にオブジェクトを追加する</summary>
		''' <param name="value">オブジェクトのインスタンス</param>
		''' <returns>オブジェクトを格納したインデックス</returns>
		Public Function Add(ByVal value As CCommonVersion) As Integer
			' Returns the index of the new item, which is the Count before the add.
			Return (Me.List.Add(value))
		End Function

		''' <summary>リストの指定オブジェクトのインデックスを探し出す</summary>
		''' <param name="value">オブジェクトのインスタンス</param>
		''' <returns>オブジェクトのインデックス</returns>
		Public Function IndexOf(ByVal value As CCommonVersion) As Integer
			Return (Me.List.IndexOf(value))
		End Function

		''' <summary>リストの途中にオブジェクトを格納する</summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
			Me.List.Insert(index, value)
		End Sub

		''' <summary>リストから指定オブジェクトを削除する</summary>
		''' <param name="value"></param>
		Public Sub Remove(ByVal value As CCommonVersion)
			Me.List.Remove(value)
		End Sub

		''' <summary>リストに指定オブジェクトが含まれているかを調べる</summary>
		''' <param name="value"></param>
		''' <returns>含まれていれば Trueそうでなければ False</returns>
		Public Function Contains(ByVal value As CCommonVersion) As Boolean
			Return (Me.List.Contains(value))
		End Function

		'''' <summary>オブジェクトのディープコピーの作成</summary>
		'''' <returns>コピーされたオブジェクト</returns>
		Public Function Copy() As CCommonSupportVersionList
			'非SerializeのでDeepCopy
			Dim objResult As New CCommonSupportVersionList
			Dim i As Integer

			' An empty list gives an empty copy. Each element's own Copy decides how independent
			' the new items are.
			For i = 0 To Me.Count - 1
				objResult.Add(Me.Item(i).Copy)
			Next

			'戻り値
			Copy = objResult
		End Function

		'''' <summary>オブジェクトの等価比較</summary>
		'''' <param name="objInfo">比較したいオブジェクト</param>
		'''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean
			Dim i As Integer

			' Unlike the other Equals methods in this set, a Nothing argument returns False here
			' instead of being dereferenced.
			If objInfo Is Nothing Then
				Return False
			End If
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i = 0 To Me.Count - 1
				' Order matters: [a, b] and [b, a] differ at index 0 when a and b differ. The
				' argument's element is the receiver of Equals, so the elements of objInfo must
				' not be Nothing.
				If objInfo.Item(i).Equals(Me.Item(i)) = False Then
					Return False
				End If
			Next

			'戻り値
			Equals = True
		End Function
	End Class 'CCommonSupportVersionList
End Namespace

Namespace AdminInfo.Counter.Parameter
	''' <summary>
	''' カウンタ情報リスト
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter.Parameter")> _
	Public Class CModeCounterInfoList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' インデクサ
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <value>インデックスが示す情報</value>
		''' <returns>インデックスが示す情報</returns>
		Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
			Get
				' index must be from 0 to Count - 1, or ArgumentOutOfRangeException is thrown.
				Return CType(MyBase.List.Item(index), CModeCounterInfo)
			End Get
			Set(ByVal Value As CModeCounterInfo)
				MyBase.List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' 追加
		''' </summary>
		Public Function Add(ByVal value As CModeCounterInfo) As Integer
			Return MyBase.List.Add(value)
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		''' <returns>インデックス</returns>
		Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
			' IndexOf, Contains and Remove use Object.Equals. The typed Equals overload does not
			' override it, so they match only the same instance.
			Return MyBase.List.IndexOf(value)
		End Function

		''' <summary>
		''' 挿入
		''' </summary>
		''' <param name="index">位置(index)に、</param>
		''' <param name="value">オブジェクト(value)を挿入する</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
			MyBase.List.Insert(index, value)
		End Sub

		''' <summary>
		''' オブジェクト削除
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		Public Sub Remove(ByVal value As CModeCounterInfo)
			MyBase.List.Remove(value)
		End Sub

		''' <summary>
		''' オブジェクト存在チェック
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		''' <returns>存在チェック結果</returns>
		Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
			Return MyBase.List.Contains(value)
		End Function

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As CModeCounterInfoList
			Dim Tmp As New CModeCounterInfoList
			For Idx As Integer = 0 To Me.Count - 1
				' Each entry is copied, so the new list shares no entry objects with this one.
				Tmp.Add(Me.Item(Idx).Copy)
			Next
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True:成功  False:失敗</returns>
		Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
			Dim Ret As Boolean = False
			If objInfo Is Nothing Then Return Ret
			If objInfo.Count <> Count Then Return Ret
			For Idx As Integer = 0 To Count - 1
				' Entries are compared pairwise by position, so the same counters in another order
				' compare unequal. A Nothing entry on either side throws.
				If Not objInfo.Item(Idx).Equals(Me.Item(Idx)) Then Return False
			Next
			Return True
		End Function
	End Class
End Namespace

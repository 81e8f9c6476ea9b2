Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminInfo.Counter.Parameter
Namespace AdminInfo.Counter
	''' <summary>
	''' 総カウント情報リスト
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV322.Device.AdminInfo.Counter")> _
	Public Class CTotalCounterInfoList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' 総カウント種別
		''' </summary>
		Public Enum ETotalCounterType2
			''' <summary>総数</summary>
			Total
			''' <summary>両面総数</summary>
			DuplexTotal
			''' <summary>原稿数</summary>
			Document
			''' <summary>用紙枚数</summary>
			Paper
			''' <summary>総数超過</summary>
			TotalLarge
		End Enum

		''' <summary>
		''' インデクサ
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <value>インデックスが示す情報</value>
		''' <returns>インデックスが示す情報</returns>
		Default Public Property Item(ByVal index As Integer) As CTotalCounterInfo
			Get
				' index must be from 0 to Count - 1, or ArgumentOutOfRangeException is thrown.
				Return CType(MyBase.List.Item(index), CTotalCounterInfo)
			End Get
			Set(ByVal Value As CTotalCounterInfo)
				MyBase.List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' 追加
		''' </summary>
		Public Function Add(ByVal value As CTotalCounterInfo) As Integer
			Return MyBase.List.Add(value)
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		''' <returns>インデックス</returns>
		Public Function IndexOf(ByVal value As CTotalCounterInfo) As Integer
			' IndexOf, Contains and Remove use Object.Equals. The typed Equals overload below does
			' not override it, so they find only the same instance, never an equal copy.
			Return MyBase.List.IndexOf(value)
		End Function

		''' <summary>
		''' 挿入
		''' </summary>
		''' <param name="index">位置(index)に、</param>
		''' <param name="value">オブジェクト(value)を挿入する</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CTotalCounterInfo)
			MyBase.List.Insert(index, value)
		End Sub

		''' <summary>
		''' オブジェクト削除
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		Public Sub Remove(ByVal value As CTotalCounterInfo)
			MyBase.List.Remove(value)
		End Sub

		''' <summary>
		''' オブジェクト存在チェック
		''' </summary>
		''' <param name="value">対象オブジェクト</param>
		''' <returns>存在チェック結果</returns>
		Public Function Contains(ByVal value As CTotalCounterInfo) As Boolean
			Return MyBase.List.Contains(value)
		End Function

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>コピーオブジェクト</returns>
		Public Function Copy() As CTotalCounterInfoList
			Dim Tmp As New CTotalCounterInfoList
			For Idx As Integer = 0 To Me.Count - 1
				Tmp.Add(Me.Item(Idx).Copy)
			Next
			Return Tmp
		End Function
		''' <summary>
		''' 比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns>True:成功  False:失敗</returns>
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
			Dim Ret As Boolean = False
			If objInfo Is Nothing Then Return Ret
			If objInfo.Count <> Count Then Return Ret
			For Idx As Integer = 0 To Count - 1
				' Elements are compared by position, so the same counters in another order compare
				' unequal. A Nothing element on either side throws.
				If Not objInfo.Item(Idx).Equals(Me.Item(Idx)) Then Return False
			Next
			Return True
		End Function

		''' <summary>
		''' 種別に応じたカウンタを返す
		''' </summary>
		''' <param name="_Type">種別</param>
		''' <returns>カウンタ値</returns>
		Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
			' The key is the enum member name. DuplexTotal matches only a Type of exactly
			' "DuplexTotal" (ordinal, case-sensitive), so renaming a member breaks the lookup.
			Dim TypeStr As String = _Type.ToString()
			For Idx As Integer = 0 To Me.Count - 1
				If Me.Item(Idx).Type.Equals(TypeStr) Then
					' Only the first entry with this Type is used. Count must parse as a Long:
					' "12345" gives 12345, while the default "" throws FormatException.
					Return Convert.ToInt64(Me.Item(Idx).Count)
				End If
			Next
			' -1 means no entry has this Type.
			Return -1
		End Function
	End Class
End Namespace

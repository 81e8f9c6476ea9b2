Imports System.Xml.Serialization

Namespace AdminSetting.InterfaceSetting
	''' <summary>
	''' Keyのコレクション
	''' </summary>
	''' <remarks></remarks>
    <System.Xml.Serialization.XmlType(Namespace:="DataObjectV345.Device.AdminSetting.InterfaceSetting")> _
	Public Class CKeyList
		Inherits System.Collections.CollectionBase

		''' <summary>
		''' コレクションプロパティ
		''' </summary>
		''' <param name="index">要素番号</param>
		''' <value>instance value.</value>
		''' <returns>Value of instance.</returns>
		''' <remarks></remarks>
		Default Public Property Item(ByVal index As Integer) As CKey
			Get
				' Index must be 0 to Count-1, otherwise ArgumentOutOfRangeException.
				' CollectionBase throws ArgumentNullException when Nothing is stored.
				Return(List.Item(index))
			End Get
			Set(ByVal Value As CKey)
				List.Item(index) = Value
			End Set
		End Property

		''' <summary>
		''' 要素追加
		''' </summary>
		''' <param name="value">追加する要素の値</param>
		''' <returns>元コレクション番号</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CKey) As Integer
			' Add an item to the current collection
			Return(List.Add(value))
		End Function

		''' <summary>
		''' インデックス取得
		''' </summary>
		''' <param name="value">取得する要素の値</param>
		''' <returns>元コレクション番号</returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CKey) As Integer
			' Find and return the location of the supplied item

			Return(List.IndexOf(value))
		End Function

		''' <summary>
		''' 要素挿入
		''' </summary>
		''' <param name="index">コレクション番号</param>
		''' <param name="value">挿入する値</param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
			'Insert an item into the collection at postion index
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' 要素削除
		''' </summary>
		''' <param name="value">指定した値の要素を削除</param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CKey)
			' Remove an item from the collection
			List.Remove(value)
		End Sub

		''' <summary>
		''' 要素存在確認
		''' </summary>
		''' <param name="value">要素の値</param>
		''' <returns>True:有り、False:無し</returns>
		''' <remarks></remarks>
		Public Function [Contains](ByVal value As CKey) As Boolean
			' Contains, IndexOf and Remove match by reference because CKey does not override
			' Object.Equals. Remove throws ArgumentException when the instance is absent.
			Return(List.Contains(value))
		End Function

		''' <summary>
		''' インスタンスコピー
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CKeyList
			Dim myCopy As New CKeyList()
			Dim i As Integer

			For i = 0 To Me.Count - 1
				' Keys are copied one by one, so the copy shares no CKey with this list.
				myCopy.Add(Me.Item(i).Copy())
			Next

			Return myCopy

		End Function

		''' <summary>
		''' インスタンス比較
		''' </summary>
		''' <param name="objInfo">比較対象</param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CKeyList) As Boolean
			Dim i As Integer

			' Returns False for Nothing only through this overload. Object.Equals compares
			' references.
			If objInfo Is Nothing Then
				Return False
			End If

			' Order matters, and elements compare by value through CKey.Equals.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class
End Namespace

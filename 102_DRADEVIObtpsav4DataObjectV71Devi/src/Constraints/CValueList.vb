Option Explicit On 
Option Strict On

Namespace Constraints
	''' <summary>
	''' パネルコンストレイン Value List クラス
	''' </summary>
	<System.Xml.Serialization.XmlType(Namespace:="DataObjectV71.Device.Constraints")> _
	Public Class CValueList
		Inherits System.Collections.CollectionBase
		''' <summary>
		'''CValueList
		''' </summary>
		Public Sub New()
			MyBase.New()
		End Sub

		''' <summary>
		''' コレクションの要素を取得・設定
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <returns>CValueInf</returns>
		Default Public Property Item(ByVal index As Integer) As CValueInf
			Get
				' An index out of range throws ArgumentOutOfRangeException from the underlying
				' list. XmlSerializer needs this Integer indexer and the public Add to read and
				' write the collection.
				Return CType(MyBase.List(index), CValueInf)
			End Get
			Set(ByVal value As CValueInf)
				MyBase.List(index) = value
			End Set
		End Property

		''' <summary>
		''' 要素の追加
		''' </summary>
		''' <param name="value">CValueInf</param>
		''' <returns>追加された要素のインデックス</returns>
		Public Function Add(ByVal value As CValueInf) As Integer
			Return MyBase.List.Add(value)
		End Function

		''' <summary>
		''' 指定されたパネルコンストレイン Value に一致する最初の要素のインデックスを返す
		''' </summary>
		''' <param name="value">CValueInf</param>
		''' <returns>0から始まるインデックス番号</returns>
		Public Function IndexOf(ByVal value As CValueInf) As Integer
			' IndexOf, Contains and Remove go through Object.Equals, which CValueInf does not
			' override. They find the same instance only, never an equal copy.
			Return MyBase.List.IndexOf(value)
		End Function

		''' <summary>
		''' 指定されたインデックスの位置に要素を挿入
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <param name="value">CValueInf</param>
		Public Sub Insert(ByVal index As Integer, ByVal value As CValueInf)
			MyBase.List.Insert(index, value)
		End Sub

		''' <summary>
		''' 指定されたCValueInf要素を削除
		''' </summary>
		''' <param name="value">CValueInf</param>
		Public Sub Remove(ByVal value As CValueInf)
			MyBase.List.Remove(value)
		End Sub

		''' <summary>
		''' 指定されたCValueInfがコレクションに含まれているか状態を返す
		''' </summary>
		''' <param name="value">CValueInf</param>
		''' <returns>含まれている場合、true</returns>
		Public Function Contains(ByVal value As CValueInf) As Boolean

			Return MyBase.List.Contains(value)

		End Function


		''' <summary>オブジェクトコピー</summary>
		''' <returns>コピーしたオブジェクト</returns>
		Public Function Copy() As CValueList
			Dim objSet As New CValueList
			' On an empty list the loop runs from 0 to -1 and does nothing, so an empty copy is
			' returned.
			For i As Integer = 0 To CInt(Me.Count - 1)
				objSet.Add(Me.Item(i).Copy)
			Next i

			Return objSet
		End Function

		''' <summary>オブジェクト比較</summary>
		''' <param name="objInfo">オブジェクト</param>
		''' <returns>比較結果</returns>
		Public Overloads Function Equals(ByVal objInfo As CValueList) As Boolean

			If objInfo Is Nothing Then Return False 'オブジェクトなし 
			With CType(objInfo, CValueList)
				If .Count <> Me.Count Then Return False
				' Order matters: the same elements in a different order compare unequal.
				For i As Integer = 0 To CInt(Me.Count - 1)
					If Not .Item(i).Equals(Me.Item(i)) Then Return False
				Next i
			End With
			Return True
		End Function

	End Class
End Namespace

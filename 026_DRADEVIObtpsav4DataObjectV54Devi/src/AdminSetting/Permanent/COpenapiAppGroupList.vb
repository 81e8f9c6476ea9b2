Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Openapi List情報クラス
	''' </summary>
	''' <remarks>GroupInfoList</remarks>
	''' <history>	2013/7/30	新規作成</history>
	Public Class COpenapiAppGroupList
		Inherits CollectionBase

#Region "変数宣言"

#End Region

#Region "プロパティ"

		''' <summary>
		''' コンストラクタ
		''' </summary>
		''' <remarks>
		''' </remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Sub New()
		End Sub

		''' <summary>
		''' インデックス　プロパティ
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As COpenapiAppGroup
			Get
				' CollectionBase's IList interface accepts any object, so this cast throws
				' InvalidCastException if another type was added that way.
				Return CType(list(index), COpenapiAppGroup)
			End Get
			Set(ByVal value As COpenapiAppGroup)
				list(index) = value
			End Set
		End Property

#End Region

		''' <summary>
		''' オブジェクトをリストの末尾に追加します。
		''' </summary>
		''' <returns> 追加したオブジェクトのインデックス</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Add(ByVal value As COpenapiAppGroup) As Integer
			' Nothing is accepted here, but it later makes Copy throw NullReferenceException when
			' Copy is called on that element.
			Return list.Add(value)
		End Function

		''' <summary>
		''' 指定したオブジェクトのインデックスを返します。
		''' </summary>
		''' <returns> 位置が見つかった場合はその位置のインデックス、見つからない場合は -1 を返します。</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function IndexOf(ByVal value As COpenapiAppGroup) As Integer
			' COpenapiAppGroup only overloads Equals, so IndexOf, Contains and Remove match by
			' reference. A field-for-field copy of a stored group is not found.
			Return list.IndexOf(value)
		End Function

		''' <summary>
		''' リスト内の指定した位置に要素を挿入します。
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiAppGroup)
			list.Insert(index, value)
		End Sub

		''' <summary>
		''' リストから指定した要素への最初の一致を削除します。
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Sub Remove(ByVal value As COpenapiAppGroup)
			list.Remove(value)
		End Sub

		''' <summary>
		''' 指定したオブジェクトがリストに格納されているかどうかを判断します。 
		'''</summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Contains(ByVal value As COpenapiAppGroup) As Boolean
			Return list.Contains(value)
		End Function

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Copy() As COpenapiAppGroupList
			Dim objInfo As New COpenapiAppGroupList
			Dim idx As Integer

			'  Add elements to collection :
			For idx = 0 To Me.Count - 1
				' Elements are copied in order, so the result has the same count and order with
				' new group objects.
				objInfo.Add(Me(idx).Copy)
			Next

			Copy = objInfo
			objInfo = Nothing

		End Function

		''' <summary>
		''' 同一性チェックメソッド
		''' </summary>
		''' <returns>True:同一　False:相違</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Overloads Function Equals(ByVal objInfo As COpenapiAppGroupList) As Boolean
			Dim idx As Integer

			If objInfo Is Nothing Then
				Return False
			End If

			' Lists are equal only with the same count and equal items at each position. The same
			' groups in another order compare unequal.
			If Not objInfo.Count = Me.Count Then
				Return False
			End If

			For idx = 0 To Me.Count - 1
				If Not objInfo(idx).Equals(Me(idx)) Then
					Return False
				End If
			Next

			Equals = True
		End Function

	End Class
End Namespace

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
	''' <summary>
	''' Openapi List情報クラス
	''' </summary>
	''' <remarks>GroupInfoList</remarks>
	''' <history>	2013/7/30	新規作成</history>
	Public Class COpenapiAppList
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
		Default Public Property Item(ByVal index As Integer) As COpenapiApp
			Get
				' The cast throws InvalidCastException if an object of another type was put in
				' through CollectionBase's IList interface.
				Return CType(list(index), COpenapiApp)
			End Get
			Set(ByVal value As COpenapiApp)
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
		Public Function Add(ByVal value As COpenapiApp) As Integer
			' Nothing is accepted here, but a Nothing element makes Copy and Equals throw
			' NullReferenceException.
			Return list.Add(value)
		End Function

		''' <summary>
		''' 指定したオブジェクトのインデックスを返します。
		''' </summary>
		''' <returns> 位置が見つかった場合はその位置のインデックス、見つからない場合は -1 を返します。</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function IndexOf(ByVal value As COpenapiApp) As Integer
			' COpenapiApp overloads Equals rather than overriding it, so lookups here match only
			' the same instance, never a separate object with equal fields.
			Return list.IndexOf(value)
		End Function

		''' <summary>
		''' リスト内の指定した位置に要素を挿入します。
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Sub Insert(ByVal index As Integer, ByVal value As COpenapiApp)
			list.Insert(index, value)
		End Sub

		''' <summary>
		''' リストから指定した要素への最初の一致を削除します。
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Sub Remove(ByVal value As COpenapiApp)
			list.Remove(value)
		End Sub

		''' <summary>
		''' 指定したオブジェクトがリストに格納されているかどうかを判断します。 
		''' </summary>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Contains(ByVal value As COpenapiApp) As Boolean
			Return list.Contains(value)
		End Function

		''' <summary>
		''' コピーメソッド
		''' </summary>
		''' <returns>情報クラスのコピーインスタンス</returns>
		''' <remarks></remarks>
		''' <history>	2013/7/30	新規作成</history>
		Public Function Copy() As COpenapiAppList
			Dim objInfo As New COpenapiAppList
			Dim idx As Integer

			'  Add elements to collection :
			For idx = 0 To Me.Count - 1
				' Elements are copied in order through COpenapiApp.Copy, so the new list holds new
				' objects at the same positions.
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
		Public Overloads Function Equals(ByVal objInfo As COpenapiAppList) As Boolean
			Dim idx As Integer

			If objInfo Is Nothing Then
				Return False
			End If

			' The count is checked first, so the loop below never indexes past the end of the
			' shorter list.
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

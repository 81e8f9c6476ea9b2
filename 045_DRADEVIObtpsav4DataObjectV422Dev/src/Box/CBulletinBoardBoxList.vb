Imports System
Imports System.Collections.Generic
Imports System.Xml.Serialization

Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common

Namespace Box
	''' <summary>
	''' 掲示板BOX一覧情報
	''' </summary>
	''' <remarks></remarks>
	<Xml.Serialization.XmlType(Namespace:="DataObjectV422.Device.Box")> _
	Public Class CBulletinBoardBoxList
		Inherits System.Collections.CollectionBase

#Region " コンストラクタ "
		''' <summary>
		''' コンストラクタです。
		''' </summary>
		Public Sub New()
		End Sub
#End Region

#Region " パブリックプロパティ "

		''' <summary>
		''' インデックスを指定して操作します。
		''' </summary>
		Default Public Property Item(ByVal index As Integer) As CBoxInfo
			Get
				Return CType(Me.List(index), CBoxInfo)
			End Get
			Set(ByVal value As CBoxInfo)
				Me.List(index) = value
			End Set
		End Property

		''' <summary>
		''' アイテムを追加します。
		''' </summary>
		''' <param name="value">追加するアイテム</param>
		''' <returns>新しく追加された要素のインデックス</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CBoxInfo) As Integer
			Return Me.List.Add(value)
		End Function

		''' <summary>
		''' 指定された要素の検索を行い、インデックスを返します。
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CBoxInfo) As Integer
			' IndexOf, Remove and Contains use Object.Equals, which CBoxInfo does not override, so
			' they find only the same instance.
			Return Me.List.IndexOf(value)
		End Function

		''' <summary>
		''' 指定されたインデックスに要素を追加します。
		''' </summary>
		''' <param name="index"></param>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CBoxInfo)
			Me.List.Insert(index, value)
		End Sub

		''' <summary>
		''' 指定された要素を削除します。
		''' </summary>
		''' <param name="value"></param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CBoxInfo)
			Me.List.Remove(value)
		End Sub

		''' <summary>
		''' 指定された要素を含んでいるかどうかを返します。
		''' </summary>
		''' <param name="value"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Contains(ByVal value As CBoxInfo) As Boolean
			Return Me.List.Contains(value)
		End Function

#End Region

		''' <summary>
		''' コピーを行います。
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function Copy() As CBulletinBoardBoxList
			Dim objCopy As New CBulletinBoardBoxList()

			For index As Integer = 0 To Count - 1
				' Each bulletin-board box is replaced by its own Copy, so the new list shares no
				' CBoxInfo instances with this one.
				objCopy.Add(Me(index).Copy())
			Next
			Return objCopy
		End Function

		''' <summary>
		''' 同一性の比較を行います。
		''' </summary>
		''' <param name="objInfo">比較を行うクラス</param>
		''' <returns>true:一致,false:不一致</returns>
		''' <remarks></remarks>
		Public Overloads Function Equals(ByVal objInfo As CBulletinBoardBoxList) As Boolean
			If objInfo Is Nothing Then
				Return False
			End If

			' A Nothing argument returns False. Boxes are compared position by position with
			' CBoxInfo.Equals, so order matters.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			For i As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then
					Return False
				End If
			Next
			Return True
		End Function

	End Class
End Namespace

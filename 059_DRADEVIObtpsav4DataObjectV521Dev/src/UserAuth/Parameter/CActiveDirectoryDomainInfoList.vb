Imports System.Xml.Serialization

Namespace UserAuth.Parameter

	''' <summary>
	''' クラス：CActiveDirectoryDomainInfoリスト
	''' </summary>
	''' <remarks></remarks>
	<System.Xml.Serialization.XmlType(TypeName:="ActiveDirectoryDomainInfoList")> _
	Public Class CActiveDirectoryDomainInfoList 
		Inherits CollectionBase

		''' <summary>
		''' インデクサ
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <value></value>
		''' <returns>CActiveDirectoryDomainInfoオブジェクト</returns>
		''' <remarks></remarks>
		Default Public Property Item(ByVal index As Integer) As CActiveDirectoryDomainInfo
			Get
				' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from
				' CollectionBase.
				Return CType(Me.List(index), CActiveDirectoryDomainInfo)
			End Get
			Set(ByVal Value As CActiveDirectoryDomainInfo)
				Me.List(index) = Value
			End Set
		End Property

		''' <summary>
		''' 追加
		''' </summary>
		''' <param name="value">CActiveDirectoryDomainInfoオブジェクト</param>
		''' <returns>追加位置（インデックス）</returns>
		''' <remarks></remarks>
		Public Function Add(ByVal value As CActiveDirectoryDomainInfo) As Integer
			' Returns the position the new element took, which is the previous Count.
			Return (Me.List.Add(value))
		End Function

		''' <summary>
		''' IndexOf
		''' </summary>
		''' <param name="value">CActiveDirectoryDomainInfoオブジェクト</param>
		''' <returns>インデックス</returns>
		''' <remarks></remarks>
		Public Function IndexOf(ByVal value As CActiveDirectoryDomainInfo) As Integer
			Return (Me.List.IndexOf(value))
		End Function

		''' <summary>
		''' 挿入
		''' </summary>
		''' <param name="index">インデックス</param>
		''' <param name="value">CActiveDirectoryDomainInfoオブジェクト</param>
		''' <remarks></remarks>
		Public Sub Insert(ByVal index As Integer, ByVal value As CActiveDirectoryDomainInfo)
			Me.List.Insert(index, value)
		End Sub

		''' <summary>
		''' 削除
		''' </summary>
		''' <param name="value">CActiveDirectoryDomainInfoオブジェクト</param>
		''' <remarks></remarks>
		Public Sub Remove(ByVal value As CActiveDirectoryDomainInfo)
			' CollectionBase raises ArgumentException when the value is not in the list.
			Me.List.Remove(value)
		End Sub

		''' <summary>
		''' Contains
		''' </summary>
		''' <param name="value">CActiveDirectoryDomainInfoオブジェクト</param>
		''' <returns>真偽値</returns>
		''' <remarks></remarks>
		Public Function Contains(ByVal value As CActiveDirectoryDomainInfo) As Boolean
			Return (Me.List.Contains(value))
		End Function

		''' <summary>
		''' コピー
		''' </summary>
		''' <returns>複製したオブジェクト</returns>
		''' <remarks></remarks>
		Public Function Copy() As CActiveDirectoryDomainInfoList
			Dim objList As New CActiveDirectoryDomainInfoList()
			Dim i As Integer
			For i = 0 To Count - 1
				' Each element goes through its own Copy instead of being added by reference; a
				' Nothing element raises NullReferenceException.
				objList.Add(CType(Me(i).Copy(), CActiveDirectoryDomainInfo))
			Next
			Return objList
		End Function

		''' <summary>
		''' 内容比較
		''' </summary>
		''' <param name="objInfo">比較対象オブジェクト</param>
		''' <returns>True:一致,False:不一致</returns>
		''' <remarks></remarks>
		Public Function Equals(ByVal objInfo As CActiveDirectoryDomainInfoList) As Boolean

			If objInfo Is Nothing Then
				Return False
			End If
			' Checking the count first also keeps the loop below from indexing past the end of the
			' shorter list.
			If objInfo.Count() <> Me.Count() Then
				Return False
			End If

			Dim iLoopCnt As Integer
			For iLoopCnt = 0 To Count - 1
				' Elements are matched by position, so the same elements in a different order
				' compare unequal.
				If Not objInfo(iLoopCnt).Equals(Me(iLoopCnt)) Then
					Return False
				End If
			Next
			Return True
		End Function
	End Class

End Namespace

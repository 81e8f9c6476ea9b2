' Extends CollectionBase as a list of CCommonVersion items, with typed members that forward to the
' inner list. Copy rebuilds the list item by item. Equals compares the counts first and then the
' items in order.
Option Strict On
Option Explicit On

Namespace Common
	Public Class CCommonSupportVersionList

		Inherits CollectionBase

#Region " Constructor "
		Public Sub New()

		End Sub
#End Region

#Region " Function "
		Default Public Property Item(ByVal index As Integer) As CCommonVersion
			Get
				' DirectCast throws InvalidCastException if a non-CCommonVersion object was added
				' through the untyped IList interface.
				Return DirectCast(MyBase.List(index), CCommonVersion)
			End Get
			Set(ByVal Value As CCommonVersion)
				MyBase.List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CCommonVersion) As Integer
			Return MyBase.List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CCommonVersion) As Integer
			Return MyBase.List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
			MyBase.List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CCommonVersion)
			MyBase.List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CCommonVersion) As Boolean
			Return MyBase.List.Contains(value)
		End Function

#Region " Copy "
		Public Function Copy() As CCommonSupportVersionList
			Dim objInfo As New CCommonSupportVersionList

			Dim intLoopCnt As Integer
			' Adds each item's own Copy in index order, so the new list keeps the same order; an
			' empty list yields an empty copy.
			For intLoopCnt = 0 To Count - 1
				objInfo.Add(Me.Item(intLoopCnt).Copy)
			Next
			Return objInfo
		End Function
#End Region

#Region " Equals "
		Public Overloads Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean

			If objInfo Is Nothing Then
				Return False
			End If

			' A count difference decides the result at once: 2 items against 3 gives False without
			' comparing any item, while two empty lists give True.
			If objInfo.Count <> Me.Count Then
				Return False
			End If

			Dim intLoopCnt As Integer

			For intLoopCnt = 0 To Count - 1
				If objInfo.Item(intLoopCnt).Equals(Me.Item(intLoopCnt)) = False Then
					Return False
				End If
			Next
			Return True
		End Function
#End Region

#End Region

	End Class
End Namespace

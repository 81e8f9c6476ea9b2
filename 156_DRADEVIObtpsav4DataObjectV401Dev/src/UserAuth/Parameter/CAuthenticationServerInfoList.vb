' Holds authentication server entries in a CollectionBase with typed accessors, plus Copy, an
' order-sensitive Equals, and IsError and IsEdited, which report whether any entry is in that
' state.
Option Strict On
Option Explicit On 

Imports System.Xml.Serialization
Imports System.Collections.Generic

Namespace UserAuth.Parameter

	<XmlType("AuthenticationServerInfoList")> _
	Public Class CAuthenticationServerInfoList
		Inherits CollectionBase

#Region "インデックス"

		Public Default Property Item(ByVal index As Integer) As CAuthenticationServerInfo
			Get
				Return CType(List(index), CAuthenticationServerInfo)
			End Get
			Set(ByVal value As CAuthenticationServerInfo)
				List(index) = value
			End Set
		End Property

#End Region

#Region "メソッド"
		'------------------------------------------------------------------------------------------------
		' --- メソッド
		Public Function Add(ByVal value As CAuthenticationServerInfo) As Integer
			Return List.Add(value)
		End Function

		' 指定したオブジェクトを検索し、最初に出現する位置を返します (0 から始まるインデックス値)。
		Public Function IndexOf(ByVal value As CAuthenticationServerInfo) As Integer
			' IndexOf, Remove and Contains go through the inner list, which matches with
			' Object.Equals(Object), not the entry's typed Equals(CAuthenticationServerInfo).
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CAuthenticationServerInfo)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CAuthenticationServerInfo)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CAuthenticationServerInfo) As Boolean
			Return List.Contains(value)
		End Function

		'------------------------------------------------------------------------------------------------
		' --- 基本メソッド 

		' 複製
		Public Function Copy() As CAuthenticationServerInfoList

			' Each entry is copied through its own Copy, so the new list shares no entries with
			' this one; a Nothing entry would throw here.
			Dim retList As New CAuthenticationServerInfoList
			For ii As Integer = 0 To Me.Count - 1
				retList.Add(Me(ii).Copy())
			Next
			Return retList

		End Function

		Public Function Equals(ByVal objInfo As CAuthenticationServerInfoList) As Boolean

			If (objInfo Is Nothing) Then
				Return False
			End If

			If (objInfo.Count <> Count) Then
				Return False
			End If

			' Compares position by position, so the same entries in a different order are unequal;
			' each pair uses the entry's typed Equals.
			For ii As Integer = 0 To Count - 1
				If objInfo(ii).Equals(Me(ii)) = False Then
					Return False
				End If
			Next
			Return True

		End Function

		Public Function IsError() As Boolean
			' Returns at the first entry in an error state; an empty list gives False.
			For ii As Integer = 0 To Count - 1
				If Me(ii).IsError() = True Then
					Return True
				End If
			Next
			Return False
		End Function

		Public Function IsEdited() As Boolean
			For ii As Integer = 0 To Count - 1
				If Me(ii).IsEdited() = True Then
					Return True
				End If
			Next
			Return False
		End Function
#End Region

	End Class

End Namespace

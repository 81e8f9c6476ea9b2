' A typed collection of middle-server control entries built on CollectionBase: each member
' forwards to the inner List, and Item casts stored objects back to the entry type.
Imports System.Xml.Serialization

Namespace UserAuth

	<XmlTypeAttribute(Namespace:="DataObjectV515s.Device.UserAuth")> _
	Public Class CMiddleServerList
		Inherits CollectionBase

		Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
			Get
				Return CType(List.Item(index), Parameter.CMiddleServerControl)
			End Get
			Set(ByVal Value As Parameter.CMiddleServerControl)
				List.Item(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
			Return List.Contains(value)
		End Function

		''' <summary>
		''' コピー
		''' </summary>
		Public Function Copy() As CMiddleServerList
			Dim objNew As CMiddleServerList = New CMiddleServerList
			Dim intPos As Integer

			For intPos = 0 To Count - 1
				' Order is kept: the copy's element at each index is the Copy of the element at
				' the same index here.
				objNew.Add(Item(intPos).Copy)
			Next
			Copy = objNew
		End Function
		''' <summary>
		''' 等号比較
		''' </summary>
		Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
			If objInfo Is Nothing Then Return False
			' Different counts end the check early, e.g. 2 entries against 3 give False without
			' any entry being compared.
			If objInfo.Count <> Count Then Return False

			Dim intPos As Integer
			For intPos = 0 To Count - 1
				' Entries are compared by position, so the same entries in another order are
				' unequal unless the swapped entries also match each other.
				If objInfo.Item(intPos).Equals(Item(intPos)) = False Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

End Namespace

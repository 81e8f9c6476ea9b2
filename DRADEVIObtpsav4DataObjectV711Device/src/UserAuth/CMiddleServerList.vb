' A typed list of Parameter.CMiddleServerControl items built on CollectionBase, whose inner List
' stores the items and enforces the index range. Add, Insert, Remove, IndexOf and Contains pass
' straight to that List, so Add returns the new item's index. Copy and Equals walk the items by
' index.
Imports System.Xml.Serialization
Namespace UserAuth
	<XmlType(Namespace:="DataObjectV711.Device.UserAuth")>
	Public Class CMiddleServerList
		Inherits CollectionBase

#Region "プロパティ"
		Default Public Property Item(ByVal index As Integer) As Parameter.CMiddleServerControl
			Get
				Return CType(List(index), Parameter.CMiddleServerControl)
			End Get
			Set(ByVal value As Parameter.CMiddleServerControl)
				List(index) = value
			End Set
		End Property
#End Region

#Region "メソッド"
		Public Function Add(ByVal value As Parameter.CMiddleServerControl) As Integer
			Return (List.Add(value))
		End Function

		Public Function IndexOf(ByVal value As Parameter.CMiddleServerControl) As Integer
			Return (List.IndexOf(value))
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CMiddleServerControl)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As Parameter.CMiddleServerControl)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As Parameter.CMiddleServerControl) As Boolean
			Return (List.Contains(value))
		End Function

		Public Function Copy() As CMiddleServerList
			Dim r As New CMiddleServerList
			' The new list holds whatever each item's Copy returns, in the same order.
			For i As Integer = 0 To Me.Count - 1 Step 1
				r.Add(Me(i).Copy)
			Next
			Return r
		End Function

		Public Function Equals(ByVal objInfo As CMiddleServerList) As Boolean
			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Me.Count Then Return False

			' Items are compared position by position, so the same items in another order, such as
			' A,B against B,A, count as unequal.
			For i As Integer = 0 To Me.Count - 1 Step 1
				If objInfo.Item(i).Equals(Me(i)) = False Then Return False
			Next

			Return True
		End Function
#End Region

	End Class
End Namespace

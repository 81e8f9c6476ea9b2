' Keeps an ordered, typed list of CTargetInf entries on CollectionBase, in the shape XmlSerializer
' needs (Integer indexer plus Add). Copy rebuilds the list from each entry's Copy, and Equals
' pairs entries by index and delegates to CTargetInf.Equals.
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CTargetList
		Inherits System.Collections.CollectionBase

		Public Sub New()
			MyBase.New()
		End Sub
		Default Public Property Item(ByVal index As Integer) As CTargetInf
			Get
				' Each stored item is cast back to CTargetInf; indexes run from 0 to Count - 1.
				Return CType(List(index), CTargetInf)
			End Get
			Set(ByVal value As CTargetInf)
				List(index) = value
			End Set
		End Property
		Public Function Add(ByVal value As CTargetInf) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As CTargetInf) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CTargetInf)
			List.Insert(index, value)
		End Sub

		''' <summary>
		''' CollectionBase raises ArgumentException when the entry is not in the list; the match is
		''' by reference, because CTargetInf only overloads Equals.
		''' </summary>
		Public Sub Remove(ByVal value As CTargetInf)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CTargetInf) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CTargetList </returns>
		Public Function Copy() As CTargetList
			Dim Inf As New CTargetList()
			For Indexer As Integer = 0 To Me.Count - 1
				Inf.Add(Me.Item(Indexer).Copy())
			Next
			Return Inf
		End Function
		''' <summary>
		''' Compare value of all Properties
		''' </summary>
		''' <param name="objInfo">Object of compared</param>
		''' <returns>True: all of the same value,  False:Others</returns>
		Public Overloads Function Equals(ByVal objInfo As CTargetList) As Boolean
			If objInfo Is Nothing Then Return False
			' A length mismatch returns False before any entry is touched; equal counts then
			' require equal entries at every position, so an empty list equals only another empty
			' list.
			If Not objInfo.Count = Me.Count Then Return False
			For Indexer As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(Indexer).Equals(Me.Item(Indexer)) Then Return False
			Next
			Return True
		End Function
	End Class
End Namespace

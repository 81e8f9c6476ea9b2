' Keeps an ordered, typed list of CConstraintsInf entries on top of CollectionBase, which lets
' XmlSerializer read and write it through the Integer indexer and Add. Copy and Equals walk the
' list by index and hand each entry to its own Copy or Equals, so a copy holds new entries in the
' same order.
Imports System.Xml.Serialization

Namespace Constraints
	<XmlType(Namespace:="DataObjectV54.Device.Constraints")> _
	Public Class CConstraintsList
		Inherits System.Collections.CollectionBase
		Public Sub New()
			MyBase.New()
		End Sub
		Default Public Property Item(ByVal index As Integer) As CConstraintsInf
			Get
				' Casts the stored Object back to CConstraintsInf; an index outside 0 to Count - 1
				' raises ArgumentOutOfRangeException from the inner list.
				Return CType(List(index), CConstraintsInf)
			End Get
			Set(ByVal value As CConstraintsInf)
				List(index) = value
			End Set
		End Property
		Public Function Add(ByVal value As CConstraintsInf) As Integer
			Return List.Add(value)
		End Function

		''' <summary>
		''' IndexOf, Remove and Contains match through Object.Equals, which CConstraintsInf only
		''' overloads, so they find the same instance, not an entry with equal values.
		''' </summary>
		Public Function IndexOf(ByVal value As CConstraintsInf) As Integer
			Return List.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CConstraintsInf)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CConstraintsInf)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CConstraintsInf) As Boolean
			Return List.Contains(value)
		End Function
		''' <summary>
		''' Duplicate Instances
		''' </summary>
		''' <returns>A variable that holds the replica of CConstraintsList </returns>
		Public Function Copy() As CConstraintsList
			Dim Inf As New CConstraintsList()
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
		Public Overloads Function Equals(ByVal objInfo As CConstraintsList) As Boolean
			If objInfo Is Nothing Then Return False
			' Entries are paired by position, so lists of equal length holding the same entries in
			' another order still compare False.
			If Not objInfo.Count = Me.Count Then Return False
			For Indexer As Integer = 0 To Me.Count - 1
				If Not objInfo.Item(Indexer).Equals(Me.Item(Indexer)) Then Return False
			Next
			Return True
		End Function

	End Class
End Namespace

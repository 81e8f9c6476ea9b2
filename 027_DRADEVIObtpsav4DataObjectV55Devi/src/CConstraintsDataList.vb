''' <summary>
''' incŒğƒŠƒXƒg
''' </summary>
''' <remarks>
''' </remarks>
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV55.Device")> _
Public Class CConstraintsDataList
	Inherits CollectionBase
	Default Public Property Item(ByVal index As Integer) As Constraints.CConstraintsDataInf
		Get
			' An element of another type stored through the untyped IList makes DirectCast raise
			' InvalidCastException here.
			Return DirectCast(Me.List(index), Constraints.CConstraintsDataInf)
		End Get
		Set(ByVal Value As Constraints.CConstraintsDataInf)
			Me.List(index) = Value
		End Set
	End Property

	Public Function Add(ByVal value As Constraints.CConstraintsDataInf) As Integer
		Return Me.List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As Constraints.CConstraintsDataInf) As Integer
		Return Me.List.IndexOf(value)
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal value As Constraints.CConstraintsDataInf)
		Me.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As Constraints.CConstraintsDataInf)
		Me.List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As Constraints.CConstraintsDataInf) As Boolean
		Return Me.List.Contains(value)
	End Function

	''' <summary>
	''' Builds a new list of the same length and order, filled by each entry's own Copy, so its
	''' depth is whatever that method gives.
	''' </summary>
	Public Function Copy() As CConstraintsDataList
		Dim objInfo As New CConstraintsDataList()
		For i As Integer = 0 To Me.Count - 1
			objInfo.Add(Me(i).Copy())
		Next

		Return objInfo
	End Function

	''' <summary>
	''' Order matters: the same entries in a different order give False, as do Nothing and a
	''' different count.
	''' </summary>
	Public Overloads Function Equals(ByVal objInfo As CConstraintsDataList) As Boolean
		If objInfo Is Nothing Then
			Return False
		End If

		If objInfo.Count <> Me.Count Then
			Return False
		End If

		For i As Integer = 0 To Me.Count - 1
			If objInfo(i).Equals(Me.Item(i)) = False Then Return False
		Next

		Return True
	End Function

End Class

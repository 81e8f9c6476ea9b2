' Ordered CollectionBase list whose members accept only CRam; CStorage holds one. Copy builds a
' new list of element copies that shares no CRam with the source. Equals checks the counts, then
' the elements at matching positions.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CRamList
	Inherits System.Collections.CollectionBase

	Default Public Property Item(ByVal index As Integer) As CRam
		Get
			Return CType(Me.List(index), CRam)
		End Get
		Set(ByVal Value As CRam)
			Me.List(index) = Value
		End Set
	End Property


#Region "Public Method(s)"
	Public Function Add(ByVal value As CRam) As Integer
		' Returns the new index; CollectionBase's default validation rejects Nothing with
		' ArgumentNullException.
		Return Me.List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As CRam) As Integer
		Return Me.List.IndexOf(value)
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal value As CRam)
		Me.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CRam)
		' CollectionBase throws ArgumentException when the value is not in the list.
		Me.List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CRam) As Boolean
		Return Me.List.Contains(value)
	End Function

	Public Function Copy() As CRamList
		Dim c As New CRamList()
		Dim index As Integer
		For index = 0 To Me.Count - 1
			c.Add(Me.Item(index).Copy())
		Next
		Return c
	End Function

	Public Overloads Function Equals(ByVal objInfo As CRamList) As Boolean
		If objInfo Is Nothing Then Return False
		If objInfo.Count <> Me.Count Then Return False
		Dim index As Integer
		For index = 0 To Me.Count - 1
			If Not objInfo.Item(index).Equals(Me.Item(index)) Then Return False
		Next
		Return True
	End Function
#End Region
End Class
End Namespace

' Typed, ordered CHardDisk list built on CollectionBase; each member passes straight to the inner
' IList and casts on read. Copy copies every disk with CHardDisk.Copy, and Equals compares
' position by position.
Namespace AdminInfo.Storage
<System.Xml.Serialization.XmlType(Namespace:="DataObjectV30B.Device.AdminInfo.Storage")> _
Public Class CHardDiskList
	Inherits System.Collections.CollectionBase

	Default Public Property Item(ByVal index As Integer) As CHardDisk
		Get
			Return CType(Me.List(index), CHardDisk)
		End Get
		Set(ByVal Value As CHardDisk)
			Me.List(index) = Value
		End Set
	End Property


#Region "Public Method(s)"
	''' <summary>
	''' Returns the index the disk received, which is Count - 1 after the call.
	''' </summary>
	Public Function Add(ByVal value As CHardDisk) As Integer
		Return Me.List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As CHardDisk) As Integer
		' The list lookup does not call the typed Equals overload of CHardDisk, and the same goes
		' for Contains and Remove.
		Return Me.List.IndexOf(value)
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
		Me.List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CHardDisk)
		Me.List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CHardDisk) As Boolean
		Return Me.List.Contains(value)
	End Function

	Public Function Copy() As CHardDiskList
		Dim c As New CHardDiskList()
		Dim index As Integer
		For index = 0 To Me.Count - 1
			c.Add(Me.Item(index).Copy())
		Next
		Return c
	End Function

	Public Overloads Function Equals(ByVal objInfo As CHardDiskList) As Boolean
		' Nothing or a different count gives False; otherwise order counts, so [A, B] against [B,
		' A] is False unless A and B hold equal fields.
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

' Maps a port number and its position to XML, and keeps such entries in a typed CollectionBase
' list. CPortCollection offers indexed access, add, insert, and search and removal that match by
' instance. Its Copy shares the entry objects, and its Equals compares elements in order.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	''' <summary>
	''' Both fields default to 0, so a missing element in the XML reads back as 0.
	''' </summary>
	Public Class CPort
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		<XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> Public PortNo As Integer
	End Class

	'*****************************************************************************
	'* Class information of port collection
	'*****************************************************************************
	Public Class CPortCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPort
			Get
				' Throws ArgumentOutOfRangeException for an index below 0 or at or past Count.
				Return CType(list(index), CPort)
			End Get
			Set(ByVal value As CPort)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPort) As Integer
			' Returns the new entry's position, for example 0 for the first port added. Nothing is
			' rejected with ArgumentNullException, and XmlSerializer relies on this typed Add when
			' reading.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPort) As Integer
			' Returns -1 unless this exact instance is held. Equal field values alone do not
			' match.
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPort)
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPort)
			' Throws ArgumentException when the instance is not in the list.
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPort) As Boolean
			Return List.Contains(value)
		End Function

		'*****************************************************************************
		'* Copy collection data
		'*****************************************************************************
		Public Function Copy() As CPortCollection
			Dim ds As CPortCollection
			ds = New CPortCollection()
			For i As Integer = 0 To Count - 1 Step 1
				' The copy holds the same CPort objects, so changing PortNo through either list
				' changes both.
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPortCollection) As Boolean
			If Nothing Is objInfo Then
				Return False
			End If
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' Two ports with the same numbers still compare unequal unless they are the same
				' object, because CPort keeps the default reference Equals.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

End Namespace

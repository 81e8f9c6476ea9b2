' Describes a port with an on/off flag, its number and its own print settings, plus a typed
' CollectionBase list of such entries. Each CPortInfo creates its CPrintSetting up front, so
' PrintSetting is written as a nested element rather than left Nothing. The collection follows the
' same rules as the other typed lists: instance-based lookup, a Copy that shares entries, and an
' ordered Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPortInfo
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		<XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> Public Enable As Boolean
		<XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> Public PortNo As Integer
		''' <summary>
		''' Copy below shares CPortInfo objects, so this nested PrintSetting is shared too. Editing
		''' it through a copy edits the original entry.
		''' </summary>
		<XmlElement(ElementName:="PrintSetting", Form:=Schema.XmlSchemaForm.Unqualified)> Public PrintSetting As New CPrintSetting()
	End Class

	'*****************************************************************************
	'* Class information of Portcollection
	'*****************************************************************************
	Public Class CPortInfoCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPortInfo
			Get
				' An out-of-range index throws ArgumentOutOfRangeException.
				Return CType(list(index), CPortInfo)
			End Get
			Set(ByVal value As CPortInfo)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPortInfo) As Integer
			' Returns the zero-based slot used, and XmlSerializer fills the list through this
			' method. CollectionBase refuses Nothing.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPortInfo) As Integer
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPortInfo)
			' The index may equal Count to append; anything larger throws.
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPortinfo)
			' Raises ArgumentException if the instance is absent. When the same object was added
			' twice, only the first occurrence is removed.
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPortInfo) As Boolean
			Return List.Contains(value)
		End Function

		'*****************************************************************************
		'* Copy collection data
		'*****************************************************************************
		Public Function Copy() As CPortInfoCollection
			Dim ds As CPortInfoCollection
			ds = New CPortInfoCollection()
			For i As Integer = 0 To Count - 1 Step 1
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPortInfoCollection) As Boolean
			If Nothing Is objInfo Then
				Return False
			End If
			' A count mismatch, such as 3 entries against 2, returns False at once. This keeps the
			' loop indices valid for both lists.
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' Elements compare by reference, so a freshly deserialized list never equals the
				' list it was written from, unless both are empty.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

End Namespace

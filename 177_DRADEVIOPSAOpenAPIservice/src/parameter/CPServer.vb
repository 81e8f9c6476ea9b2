' Models a server entry and its queues as XmlSerializer-mapped classes, with typed CollectionBase
' lists for servers and for queues. A CPServer owns one CPServerQueueCollection, which is written
' as a QueueList element with one Queue child per entry, so a server and its queues travel as one
' XML fragment. Both collection classes have the same shape: typed accessors over
' CollectionBase.List, a Copy that builds a new list around the same element objects, and an
' Equals that compares elements in order.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	''' <summary>
	''' Element names are set explicitly and unqualified, so XmlSerializer reads and writes these
	''' fields as plain child elements such as Index and Mode with no namespace prefix. Integer
	''' fields missing from the input keep their default of 0.
	''' </summary>
	Public Class CPServer
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		<XmlElement(ElementName:="Mode", Form:=Schema.XmlSchemaForm.Unqualified)> Public Mode As String
		<XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> Public Name As String
		<XmlElement(ElementName:="Password", Form:=Schema.XmlSchemaForm.Unqualified)> Public Password As String
		<XmlElement(ElementName:="FileServer", Form:=Schema.XmlSchemaForm.Unqualified)> Public FileServer As String
		<XmlElement(ElementName:="Tree", Form:=Schema.XmlSchemaForm.Unqualified)> Public Tree As String
		<XmlElement(ElementName:="Context", Form:=Schema.XmlSchemaForm.Unqualified)> Public Context As String
		<XmlElement(ElementName:="QueueScanRate", Form:=Schema.XmlSchemaForm.Unqualified)> Public QueueScanRate As Integer
		''' <summary>
		''' The collection is created with the object, so QueueList on a new CPServer is an empty
		''' list, not Nothing. XmlArray has no name here, so the wrapper element takes the field
		''' name QueueList, and each entry is written as Queue typed as CPServerQueue.
		''' </summary>
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="Queue", Type:=GetType(CPServerQueue), Form:=Schema.XmlSchemaForm.Unqualified)> Public QueueList As New CPServerQueueCollection
	End Class

	'*****************************************************************************
	'* Class information of PServer collection
	'*****************************************************************************
	Public Class CPServerCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPServer
			Get
				' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
				' underlying list. The cast holds for entries that came in through the typed Add,
				' Insert or setter.
				Return CType(list(index), CPServer)
			End Get
			Set(ByVal value As CPServer)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPServer) As Integer
			' Returns the zero-based slot of the new entry, for example 2 when two servers are
			' already held. CollectionBase rejects Nothing with ArgumentNullException.
			' XmlSerializer fills the list through this typed Add and the Integer indexer when
			' reading.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPServer) As Integer
			' Matching uses Object.Equals, which CPServer does not override, so only the same
			' instance is found. A different object with identical field values gives -1.
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPServer)
			' Valid indices run from 0 to Count inclusive. Inserting at Count appends, and later
			' entries shift up by one.
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPServer)
			' Removes the first occurrence of this instance. CollectionBase throws
			' ArgumentException when the instance is not in the list.
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPServer) As Boolean
			Return List.Contains(value)
		End Function

		'*****************************************************************************
		'* Copy collection data
		'*****************************************************************************
		Public Function Copy() As CPServerCollection
			Dim ds As CPServerCollection
			ds = New CPServerCollection()
			' The new list holds the same CPServer objects, not clones, so editing a field through
			' the copy also edits the original. Adding or removing entries in one list leaves the
			' other unchanged. For an empty source the bound is -1 and the copy stays empty.
			For i As Integer = 0 To Count - 1 Step 1
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPServerCollection) As Boolean
			' Nothing never equals a collection, not even an empty one.
			If Nothing Is objInfo Then
				Return False
			End If
			' A length mismatch returns False before any element is read. This also keeps
			' objInfo(i) in range in the loop.
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' CPServer has no Equals of its own, so entries compare by reference and position.
				' Lists holding A,B and B,A differ, while two empty lists are equal.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

	''' <summary>
	''' One queue entry. Each field maps to an unqualified child element of the same name inside a
	''' Queue item of QueueList.
	''' </summary>
	Public Class CPServerQueue
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		<XmlElement(ElementName:="FileServer", Form:=Schema.XmlSchemaForm.Unqualified)> Public FileServer As String
		<XmlElement(ElementName:="QueueName", Form:=Schema.XmlSchemaForm.Unqualified)> Public QueueName As String
		<XmlElement(ElementName:="Status", Form:=Schema.XmlSchemaForm.Unqualified)> Public Status As String
	End Class

	'*****************************************************************************
	'* Class information of Queue collection
	'*****************************************************************************
	Public Class CPServerQueueCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPServerQueue
			Get
				' The index range and cast rules are the same as in the server collection's Item.
				Return CType(list(index), CPServerQueue)
			End Get
			Set(ByVal value As CPServerQueue)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPServerQueue) As Integer
			' Returns the new entry's position. Nothing is refused, and XmlSerializer adds each
			' Queue item through this method.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPServerQueue) As Integer
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPServerQueue)
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPServerQueue)
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPServerQueue) As Boolean
			Return List.Contains(value)
		End Function
		'*****************************************************************************
		'* Copy colllection data
		'*****************************************************************************
		Public Function Copy() As CPServerQueueCollection
			Dim ds As CPServerQueueCollection
			ds = New CPServerQueueCollection()
			For i As Integer = 0 To Count - 1 Step 1
				' Shares the CPServerQueue objects with the source, just as the server Copy does.
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPServerQueueCollection) As Boolean
			If Nothing Is objInfo Then
				Return False
			End If
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' Compares by reference at each position, so equal-looking queues held as separate
				' objects make the result False.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

End Namespace

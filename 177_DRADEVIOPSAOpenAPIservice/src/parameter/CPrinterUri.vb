' Maps a URI entry to XML with its index and its security and authentication strings, and keeps
' such entries in a typed CollectionBase list. The list follows the same contract as the other
' typed collections here: position-based access, identity-based search and removal, a Copy that
' shares entries, and an ordered Equals that compares by instance.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
	''' <summary>
	''' All four fields are unqualified child elements. The three strings stay Nothing until set or
	''' read, and XmlSerializer skips Nothing strings when writing.
	''' </summary>
	Public Class CPrinterUri
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		<XmlElement(ElementName:="Uri", Form:=Schema.XmlSchemaForm.Unqualified)> Public Uri As String
		<XmlElement(ElementName:="Security", Form:=Schema.XmlSchemaForm.Unqualified)> Public Security As String
		<XmlElement(ElementName:="Authentication", Form:=Schema.XmlSchemaForm.Unqualified)> Public Authentication As String
	End Class

	'*****************************************************************************
	'* Class information of PrinterUri collection
	'*****************************************************************************
	Public Class CPrinterUriCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPrinterUri
			Get
				' Indices outside 0 to Count - 1 throw ArgumentOutOfRangeException.
				Return CType(list(index), CPrinterUri)
			End Get
			Set(ByVal value As CPrinterUri)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPrinterUri) As Integer
			' Returns the slot index used. XmlSerializer calls this typed Add for each Uri item
			' while reading, and Nothing is refused with ArgumentNullException.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPrinterUri) As Integer
			' Finds only the same object; an entry with an equal Uri string gives -1.
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPrinterUri)
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPrinterUri)
			' Throws ArgumentException if the object is not present.
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPrinterUri) As Boolean
			Return List.Contains(value)
		End Function

		'*****************************************************************************
		'* Copy collection data
		'*****************************************************************************
		Public Function Copy() As CPrinterUriCollection
			Dim ds As CPrinterUriCollection
			ds = New CPrinterUriCollection()
			For i As Integer = 0 To Count - 1 Step 1
				' Entries are shared, not cloned, so changing Uri on an entry of the copy also
				' changes it in the source.
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPrinterUriCollection) As Boolean
			If Nothing Is objInfo Then
				Return False
			End If
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' Order matters. If this list holds the same two objects as A,B and objInfo holds
				' them as B,A, the first comparison fails and the result is False.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class
End Namespace

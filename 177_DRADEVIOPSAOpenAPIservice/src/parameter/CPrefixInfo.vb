' Pairs a prefix string with its index for XML, and keeps such pairs in a typed CollectionBase
' list. Lookups, removal and Equals all match entries by object identity. Copy returns a new list
' around the same entries, so only list membership, not entry content, is independent between
' original and copy.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrefixInfo
		<XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> Public Index As Integer
		''' <summary>
		''' XmlSerializer does not write a Prefix left as Nothing. Reading XML without that element
		''' leaves the field as Nothing.
		''' </summary>
		<XmlElement(ElementName:="Prefix", Form:=Schema.XmlSchemaForm.Unqualified)> Public Prefix As String
	End Class

	'*****************************************************************************
	'* Class information of Prefix collection
	'*****************************************************************************
	Public Class CPrefixInfoCollection : Inherits CollectionBase
		'*****************************************************************************
		'* Get or set selected index element
		'*****************************************************************************
		Default Public Property Item(ByVal index As Integer) As CPrefixInfo
			Get
				' The index must lie between 0 and Count - 1.
				Return CType(list(index), CPrefixInfo)
			End Get
			Set(ByVal value As CPrefixInfo)
				List.Item(index) = value
			End Set
		End Property

		'*****************************************************************************
		'* Add element to collection
		'*****************************************************************************
		Public Function Add(ByVal value As CPrefixInfo) As Integer
			' Returns the position of the added entry, such as 4 when four entries precede it.
			' Nothing is refused.
			Add = List.Add(value)
		End Function
		'*****************************************************************************
		'* Get index of selected element
		'*****************************************************************************
		Public Function IndexOf(ByVal value As CPrefixInfo) As Integer
			' Returns -1 when the instance is not held.
			Return List.IndexOf(value)
		End Function

		'*****************************************************************************
		'* Insert element
		'*****************************************************************************
		Public Sub Insert(ByVal index As Integer, ByVal value As CPrefixInfo)
			List.Insert(index, value)
		End Sub

		'*****************************************************************************
		'* Remove element
		'*****************************************************************************
		Public Sub Remove(ByVal value As CPrefixInfo)
			' Removing an absent instance throws ArgumentException rather than doing nothing.
			List.Remove(value)
		End Sub

		'*****************************************************************************
		'* Check element in collection
		'*****************************************************************************
		Public Function Contains(ByVal value As CPrefixInfo) As Boolean
			Return List.Contains(value)
		End Function

		'*****************************************************************************
		'* Copy collection data
		'*****************************************************************************
		Public Function Copy() As CPrefixInfoCollection
			Dim ds As CPrefixInfoCollection
			ds = New CPrefixInfoCollection()
			For i As Integer = 0 To Count - 1 Step 1
				' Adds each existing entry in order, so the copy keeps the same positions and the
				' same objects.
				ds.Add(Item(i))
			Next

			Return ds
		End Function

		'*****************************************************************************
		'* Check equal data in collection
		'*****************************************************************************
		Public Function Equals(ByVal objInfo As CPrefixInfoCollection) As Boolean
			If Nothing Is objInfo Then
				Return False
			End If
			' Unequal counts return False before any entry is compared.
			If Not (objInfo.Count = Count) Then
				Return False
			End If

			For i As Integer = 0 To Count - 1 Step 1
				' An empty list equals another empty list, because the loop bound Count - 1 is -1
				' and the loop is skipped.
				If Not objInfo(i).Equals(Item(i)) Then
					Return False
				End If
			Next

			Return True
		End Function
	End Class

End Namespace

' Typed collection of SMB printer entries built on CollectionBase, serialized as SmbPrinterList.
' Copy builds a new list from each entry's own Copy, and Equals compares counts and then entries
' pairwise in order.
Namespace AdminSetting.Network.Parameter

	<System.Xml.Serialization.XmlType(TypeName := "SmbPrinterList")> _
	Public Class CSmbPrinterList
		Inherits System.Collections.CollectionBase

		Default Public Property Item(ByVal index As Integer) As CSmbPrinter
			Get
				' Out-of-range indexes throw ArgumentOutOfRangeException from the underlying list.
				Return CType(List(index), CSmbPrinter)
			End Get
			Set(ByVal Value As CSmbPrinter)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As CSmbPrinter) As Integer
			Return (List.Add(value))
		End Function

		Public Function IndexOf(ByVal value As CSmbPrinter) As Integer
			Return (List.IndexOf(value))
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As CSmbPrinter)
			List.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As CSmbPrinter)
			List.Remove(value)
		End Sub

		Public Function Contains(ByVal value As CSmbPrinter) As Boolean
			Return (List.Contains(value))
		End Function

		Public Function Copy() As CSmbPrinterList
			Dim retList As New CSmbPrinterList
			Dim i As Integer
			For i = 0 To Me.Count - 1
				' Adds each entry's Copy rather than the entry itself, so the two lists do not
				' share those entry references.
				retList.Add(Me(i).Copy)
			Next
			Return retList
		End Function

		Public Overloads Function Equals(ByVal objInfo As CSmbPrinterList) As Boolean
			' Equality depends on order: [A, B] and [B, A] have equal counts but differ at
			' position 0, so the result is False.
			If objInfo Is Nothing Then
				Return False
			ElseIf objInfo.Count <> Me.Count Then
				Return False
			Else
				Dim i As Integer
				For i = 0 To Me.Count - 1
					' Calls the argument's entry Equals with this list's entry, so a Nothing
					' element in the argument throws.
					If objInfo.Item(i).Equals(Me.Item(i)) = False Then
						Return False
					End If
				Next
			End If
			Return True
		End Function
	End Class

End Namespace

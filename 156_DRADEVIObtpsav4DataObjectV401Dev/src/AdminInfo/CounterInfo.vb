' Defines counter records read from a device and typed collections over them. Every record keeps
' its values, including the count, as strings, with a Copy that builds a new record and a typed
' Equals that compares field by field. The list types derive from CollectionBase and expose typed
' access over its inner list. They copy element by element and compare element by element in
' order. Two of the lists also offer GetByType, which turns an enum member into its name, finds
' the first record whose Type or SizeCode matches that name exactly, and parses its count as a
' 64-bit integer.
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization


Namespace AdminInfo
#Region "CTotalCounterInfo"
	Namespace Counter.Parameter

		''' <summary>
		''' Total counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CTotalCounterInfo

			''' <summary>
			''' Kept as text exactly as received; GetByType matches it against enum member names, so
			''' spelling and case must agree.
			''' </summary>
			Private myType As String = ""
			Public Property Type() As String
				Get
					Return myType
				End Get
				Set
					myType = Value
				End Set
			End Property

			''' <summary>
			''' A string rather than a number, converted only when GetByType reads it; a value that
			''' is not a decimal integer is stored without complaint and fails at lookup.
			''' </summary>
			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CTotalCounterInfo
				' Both fields are immutable strings, so the copy cannot be changed through this
				' record.
				Dim returnValue As New CTotalCounterInfo
				With returnValue
					.Type = Me.Type
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean
				' objInfo must not be Nothing, and neither may this record's Type or Count, since
				' Equals is called on each of them; matching is ordinal and case-sensitive.
				With objInfo
					If Me.Type.Equals(.Type) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class
	End Namespace

#Region "CTotalCounterInfoList"
	'CTotalCounterInfoList
	Namespace Counter
		''' <summary>
		''' This list sits one namespace above its element type, in both the VB namespace and the
		''' XML namespace.
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter")> _
		Public Class CTotalCounterInfoList
			Inherits CollectionBase

			''' <summary>
			''' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the inner
			''' list; the getter casts each entry back to the record type.
			''' </summary>
			Default Public Property Item(ByVal index As Integer) As Parameter.CTotalCounterInfo
				Get
					Return CType(List(index), Parameter.CTotalCounterInfo)
				End Get
				Set(ByVal value As Parameter.CTotalCounterInfo)
					List(index) = value
				End Set
			End Property

			''' <summary>
			''' Returns the zero-based position at which the record was appended.
			''' </summary>
			Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
				Return List.Add(value)
			End Function

			''' <summary>
			''' IndexOf, Contains and Remove rely on the inner list's Object.Equals, which the
			''' records do not override, so they find a record only by reference and never by
			''' matching field values.
			''' </summary>
			Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
				Return List.IndexOf(value)
			End Function

			Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
				List.Insert(index, value)
			End Sub

			Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
				List.Remove(value)
			End Sub

			Public Shadows Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
				Return List.Contains(value)
			End Function

			'copy
			Public Function Copy() As CTotalCounterInfoList
				' Each element is cloned through its own Copy, so the new list shares no records
				' with this one; a Nothing entry throws here.
				Dim returnValue As New CTotalCounterInfoList

				For i As Integer = 0 To Count - 1
					returnValue.Add(Item(i).Copy())
				Next

				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
				' A Nothing argument yields False here rather than throwing, unlike the
				' record-level Equals.
				If objInfo Is Nothing Then
					Return False
				End If

				' Length is checked first so the loop below can index both lists over the same
				' range.
				If objInfo.Count <> Me.Count Then
					Return False
				End If

				' Order matters: the same records in a different order are reported unequal.
				For i As Integer = 0 To Count - 1
					If objInfo(i).Equals(Item(i)) = False Then
						Return False
					End If
				Next

				Return True
			End Function

			''' <summary>
			''' Member names double as the text searched for in each record's Type, so renaming a
			''' member changes which records GetByType finds.
			''' </summary>
			Public Enum ETotalCounterType2
				Total
				DuplexTotal
				Document
				Paper
				TotalLarge
			End Enum

			''' <summary>
			''' Returns the count of the first record whose Type equals the enum name, or -1 if none
			''' does. For example, a record with Type "Paper" and Count "1500" gives 1500 for
			''' ETotalCounterType2.Paper, and later duplicates are ignored. A Count of Nothing
			''' converts to 0, a non-numeric Count throws FormatException, and one beyond Long
			''' throws OverflowException.
			''' </summary>
			Public Function GetByType(ByVal _Type As ETotalCounterType2) As Long
				Dim strType As String = _Type.ToString()
				For i As Integer = 0 To Count - 1
					If Me(i).Type.Equals(strType) Then
						Return Convert.ToInt64(Me(i).Count)
					End If
				Next
				Return -1
			End Function
		End Class
	End Namespace
#End Region

#End Region


#Region "CCopyCounterInfo"
	Namespace Counter.Parameter

		''' <summary>
		''' Copy counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CCopyCounterInfo

			Private myType As String = ""
			Public Property Type() As String
				Get
					Return myType
				End Get
				Set
					myType = Value
				End Set
			End Property

			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CCopyCounterInfo
				Dim returnValue As New CCopyCounterInfo
				With returnValue
					.Type = Me.Type
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean
				' Same rules as the other records: a Nothing argument or a Nothing field on this
				' side throws. Counts are not parsed, so "007" and "7" count as different.
				With objInfo
					If Me.Type.Equals(.Type) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class

	End Namespace
	
#End Region


#Region "CModeCounterInfo"
	Namespace Counter.Parameter

		''' <summary>
		''' Mode counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
	Public Class CModeCounterInfo

			Private myType As String = ""
			Public Property Type() As String
				Get
					Return myType
				End Get
				Set
					myType = Value
				End Set
			End Property

			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CModeCounterInfo
				Dim returnValue As New CModeCounterInfo
				With returnValue
					.Type = Me.Type
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean
				With objInfo
					If Me.Type.Equals(.Type) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class
	End Namespace

#Region "CModeCounterInfoList"

	Namespace Counter.Parameter

		''' <summary>
		''' List of mode info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CModeCounterInfoList
			Inherits CollectionBase

			''' <summary>
			''' Unlike the total counter list, this list shares the Counter.Parameter namespace and
			''' XML namespace with its records.
			''' </summary>
			Default Public Property Item(ByVal index As Integer) As CModeCounterInfo
				Get
					Return CType(List(index), CModeCounterInfo)
				End Get
				Set
					List(index) = value
				End Set
			End Property

			Public Function Add(ByVal value As CModeCounterInfo) As Integer
				Return List.Add(value)
			End Function

			Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
				Return List.IndexOf(value)
			End Function

			Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
				List.Insert(index, value)
			End Sub

			Public Sub Remove(ByVal value As CModeCounterInfo)
				List.Remove(value)
			End Sub

			Public Shadows Function Contains(ByVal value As CModeCounterInfo) As Boolean
				Return List.Contains(value)
			End Function

			'copy
			Public Function Copy() As CModeCounterInfoList
				' The result holds fresh copies in the same order as this list.
				Dim returnValue As New CModeCounterInfoList

				For i As Integer = 0 To Count - 1
					returnValue.Add(Item(i).Copy())
				Next

				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
				If objInfo Is Nothing Then
					Return False
				End If

				If objInfo.Count <> Me.Count Then
					Return False
				End If

				' True only when both lists hold field-equal records at every position.
				For i As Integer = 0 To Count - 1
					If objInfo(i).Equals(Item(i)) = False Then
						Return False
					End If
				Next

				Return True
			End Function

		End Class

	End Namespace

#End Region

#End Region

#Region "CBySizeCounterInfo"

	Namespace Counter.Parameter

		''' <summary>
		''' By size counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CBySizeCounterInfo

			''' <summary>
			''' Compared as text like the other fields, so two records with the same size and paper
			''' type but different Index values are unequal.
			''' </summary>
			Private myIndex As String = ""
			Public Property Index() As String
				Get
					Return myIndex
				End Get
				Set
					myIndex = Value
				End Set
			End Property

			Private mySizeCode As String = ""
			Public Property SizeCode() As String
				Get
					Return mySizeCode
				End Get
				Set
					mySizeCode = Value
				End Set
			End Property

			Private myPaperType As String = ""
			Public Property PaperType() As String
				Get
					Return myPaperType
				End Get
				Set
					myPaperType = Value
				End Set
			End Property

			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CBySizeCounterInfo
				Dim returnValue As New CBySizeCounterInfo
				With returnValue
					.Index = Me.Index
					.SizeCode = Me.SizeCode
					.PaperType = Me.PaperType
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean
				' All four fields must match; the order of the checks only decides which mismatch
				' returns first, not the result.
				With objInfo
					If Me.Index.Equals(.Index) = False Then
						Return False
					End If
					If Me.SizeCode.Equals(.SizeCode) = False Then
						Return False
					End If
					If Me.PaperType.Equals(.PaperType) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class
	End Namespace

#Region "CBySizeCounterInfoList"

	Namespace Counter.Parameter

		''' <summary>
		''' List of by size info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CBySizeCounterInfoList
			Inherits CollectionBase

			Default Public Property Item(ByVal index As Integer) As CBySizeCounterInfo
				Get
					Return CType(List(index), CBySizeCounterInfo)
				End Get
				Set
					List(index) = value
				End Set
			End Property

			Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
				Return List.Add(value)
			End Function

			Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
				Return List.IndexOf(value)
			End Function

			Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
				List.Insert(index, value)
			End Sub

			Public Sub Remove(ByVal value As CBySizeCounterInfo)
				List.Remove(value)
			End Sub

			Public Shadows Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
				Return List.Contains(value)
			End Function

			'copy
			Public Function Copy() As CBySizeCounterInfoList
				Dim returnValue As New CBySizeCounterInfoList

				For i As Integer = 0 To Count - 1
					returnValue.Add(Item(i).Copy())
				Next

				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
				If objInfo Is Nothing Then
					Return False
				End If

				If objInfo.Count <> Me.Count Then
					Return False
				End If

				For i As Integer = 0 To Count - 1
					If objInfo(i).Equals(Item(i)) = False Then
						Return False
					End If
				Next

				Return True
			End Function


			''' <summary>
			''' Names are matched verbatim against SizeCode. A stored code must be written as
			''' In8_1_2x11, underscores included, for GetByType(EComSizeCode.In8_1_2x11) to find it.
			''' </summary>
			Public Enum EComSizeCode
				A3
				B4
				A4
				B5
				A5
				B6
				A6
				Fls1
				Fls2
				Fls3
				Fls4
				Fls5
				Fls6
				In11x17
				In8_1_2x14
				In8_1_2x11
				In7_1_4x10_1_2
				In5_1_2x8_1_2
				JapanesePostCard
				Unknown
			End Enum

			''' <summary>
			''' Searches SizeCode rather than a Type field and returns only the first match. With
			''' two A4 records on different paper types, only the earlier one's count comes back,
			''' and -1 means no record carries that code.
			''' </summary>
			Public Function GetByType(ByVal _Type As EComSizeCode) As Long
				Dim strType As String = _Type.ToString()
				For i As Integer = 0 To Count - 1
					If Item(i).SizeCode.Equals(strType) Then
						Return Convert.ToInt64(Item(i).Count)
					End If
				Next
				Return -1
			End Function
		End Class

	End Namespace

#End Region

#End Region

#Region "CPrintCounterInfo"
	Namespace Counter.Parameter

		''' <summary>
		''' Print counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CPrintCounterInfo

			Private myType As String = ""
			Public Property Type() As String
				Get
					Return myType
				End Get
				Set
					myType = Value
				End Set
			End Property

			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CPrintCounterInfo
				Dim returnValue As New CPrintCounterInfo
				With returnValue
					.Type = Me.Type
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean
				With objInfo
					If Me.Type.Equals(.Type) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class


	End Namespace
#End Region

#Region "CScanFaxCounterInfo"
	Namespace Counter.Parameter

		''' <summary>
		''' Scan-Fax counter info
		''' </summary>
		<XmlType(Namespace := "DataObjectV401.Device.AdminInfo.Counter.Parameter")> _
		Public Class CScanFaxCounterInfo

			Private myType As String = ""
			Public Property Type() As String
				Get
					Return myType
				End Get
				Set
					myType = Value
				End Set
			End Property

			Private myCount As String = ""
			Public Property Count() As String
				Get
					Return myCount
				End Get
				Set
					myCount = Value
				End Set
			End Property

			'copy
			Public Function Copy() As CScanFaxCounterInfo
				' Type and Count are carried over as they are; nothing is parsed or checked in
				' either direction.
				Dim returnValue As New CScanFaxCounterInfo
				With returnValue
					.Type = Me.Type
					.Count = Me.Count
				End With
				Return returnValue
			End Function

			'equals
			Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean
				' A Nothing argument throws, as does a Nothing Type or Count on this side, since
				' Equals is called on them.
				With objInfo
					If Me.Type.Equals(.Type) = False Then
						Return False
					End If
					If Me.Count.Equals(.Count) = False Then
						Return False
					End If
				End With
				Return True
			End Function

		End Class


	End Namespace
#End Region

End Namespace

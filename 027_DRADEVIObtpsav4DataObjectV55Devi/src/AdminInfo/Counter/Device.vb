' Defines the XML-serializable data objects that hold a device's counter readings, its storage
' information and the fields of a certificate. Each list class wraps CollectionBase with typed
' access to one item class. Copy builds a new list from each item's own Copy. Equals compares two
' lists item by item in order. GetByType turns an enum member's name into a string, finds the
' first item whose text key matches it, and parses that item's string Count into a Long. Every
' item keeps its values as strings and starts them as empty strings, so a new object can be copied
' and compared before any value is set.
Imports DRADEVIO.bt.psa.v4.DataObjectV55

Namespace AdminInfo.Counter
'*******************************
'*class CScanFaxCounterInfoList
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter")>  _
	Public Class CScanFaxCounterInfoList
		Inherits System.Collections.CollectionBase


		''' <summary>
		''' Only the member names matter here: GetByType looks items up by the text of ToString, so
		''' renaming a member changes which Type string it finds, while reordering members does not.
		''' </summary>
		Enum ETotalScanFaxCounterType
			DocumentReadTotal
			DocumentReadLarge
			FaxReceive
			FaxSend
			ScanPrintBwTotal
			ScanPrintColorTotal
			ScanPrintBwLarge
			ScanPrintColorLarge
			DocxOcrOff
			DocxOcrOn
			XlsxOcrOff
			XlsxOcrOn
			PptxOcrOff
			PptxOcrOn
		End Enum
		''' <summary>
		''' The getter casts the stored object back to the item type, and an index outside 0 to
		''' Count - 1 throws from the underlying list.
		''' </summary>
		Default Property item( ByVal index As Integer ) As Parameter.CScanFaxCounterInfo
			Get
				Return CType(List(index),Parameter.CScanFaxCounterInfo)
			End Get
			Set
				List(index) = Value
			End Set
		End Property
		''' <summary>
		''' Returns the position at which the item was appended.
		''' </summary>
		Public Function Add(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
		    Return(List.Add(value))
		End Function
		''' <summary>
		''' The item class does not override Object.Equals, so IndexOf, Contains and Remove find an
		''' entry only by reference, never by the typed value comparison in Equals.
		''' </summary>
		Public Function IndexOf(ByVal value As Parameter.CScanFaxCounterInfo) As Integer
			Return(List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CScanFaxCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As Parameter.CScanFaxCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As Parameter.CScanFaxCounterInfo) As Boolean
			Return(List.Contains(value))
		End Function
		
		''' <summary>
		''' The new list holds new item objects from each item's Copy, so changing an item in the
		''' copy leaves this list unchanged; order is kept.
		''' </summary>
		Public Function Copy() as CScanFaxCounterInfoList
			Dim _CScanFaxCounterInfoList as CScanFaxCounterInfoList
			Dim _index as integer

			_CScanFaxCounterInfoList = New CScanFaxCounterInfoList()
			
			For _index = 0 To Count - 1
				_CScanFaxCounterInfoList.Add(Me.Item(_index).Copy())
			Next
			
			Return _CScanFaxCounterInfoList
		
		End Function

		''' <summary>
		''' Order matters: lists holding the same items in a different order are unequal, and the
		''' item-level Equals runs on the argument's item with this list's item as its parameter.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfoList) As Boolean
			Dim i as Integer

			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Count Then Return False
			
			For i = 0 To Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
			Next
			
			Return True
			
		End Function

		''' <summary>
		''' A linear search that stops at the first match, so if two items share a Type only the
		''' earlier one is read; -1 means no item has that Type.
		''' </summary>
		Public Function GetByType(byval _Type as ETotalScanFaxCounterType) as long
			Dim _sType as String
			Dim _index as integer

			' For example ETotalScanFaxCounterType.FaxSend gives the string "FaxSend".
			_sType = _Type.ToString()
			
			For _index = 0 To Count - 1
				' String.Equals here is ordinal and case-sensitive, so a stored Type of "faxsend"
				' does not match "FaxSend".
				If Me.item(_index).Type.Equals(_sType) Then
					' Count here is the item's string property, not the list's size; for example
					' "120" becomes 120, while an empty or non-numeric string makes
					' Convert.ToInt64 throw a FormatException.
					Return convert.ToInt64(Me.item(_index).Count)
				End If
			Next
		
			' Reached when the list is empty or when no item's Type equals the enum name.
			Return -1
			
		End Function


	End Class
'************************************
'*end of class CScanFaxCounterInfoList
'************************************

'*******************************
'*class CTotalCounterInfoList
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter")>  _
	Public Class CTotalCounterInfoList
		Inherits System.Collections.CollectionBase


		''' <summary>
		''' As with the scan and fax enum, only the names are used, through ToString, to match the
		''' Type strings of CTotalCounterInfo items.
		''' </summary>
		Enum ETotalCounterType2
			Total
			DuplexTotal
			Document
			Paper
			TotalLarge
			PrintPageTotal
		End Enum
		Default Property item( ByVal index As Integer ) As Parameter.CTotalCounterInfo
			Get
				Return CType(List(index),Parameter.CTotalCounterInfo)
			End Get
			Set
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As Parameter.CTotalCounterInfo) As Integer
		    Return(List.Add(value))
		End Function
		Public Function IndexOf(ByVal value As Parameter.CTotalCounterInfo) As Integer
			Return(List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As Parameter.CTotalCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As Parameter.CTotalCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As Parameter.CTotalCounterInfo) As Boolean
			Return(List.Contains(value))
		End Function
		
		''' <summary>
		''' Builds the copy from each item's own Copy, keeping the original order.
		''' </summary>
		Public Function Copy() as CTotalCounterInfoList
			Dim _CTotalCounterInfoList as CTotalCounterInfoList
			Dim _index as integer

			_CTotalCounterInfoList = New CTotalCounterInfoList()
			
			For _index = 0 To Count - 1
				_CTotalCounterInfoList.Add(Me.Item(_index).Copy())
			Next
			
			Return _CTotalCounterInfoList
		
		End Function

		''' <summary>
		''' Returns False for Nothing or a different count before any item is compared, so lists of
		''' unequal length never reach the loop.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfoList) As Boolean
			Dim i as Integer

			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Count Then Return False
			
			For i = 0 To Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
			Next
			
			Return True
			
		End Function

		''' <summary>
		''' For example ETotalCounterType2.DuplexTotal searches for "DuplexTotal"; an item with
		''' Count "3500" returns 3500, and no match returns -1.
		''' </summary>
		Public Function GetByType(byval _Type as ETotalCounterType2) as long
			Dim _sType as String
			Dim _index as integer

			_sType = _Type.ToString()
			
			For _index = 0 To Count - 1
				If Me.item(_index).Type.Equals(_sType) Then
					Return convert.ToInt64(Me.item(_index).Count)
				End If
			Next
		
			Return -1
			
		End Function


	End Class
'************************************
'*end of class CTotalCounterInfoList
'************************************

End namespace

Namespace AdminInfo.Counter.Parameter
'*******************************
'*class CBySizeCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CBySizeCounterInfo
		''' <summary>
		''' Twenty named string constants whose values equal their own names, CustomPaper1 through
		''' CustomPaper20.
		''' </summary>
		Public Const CUSTOMPAPER1 As String = "CustomPaper1"
	    Public Const CUSTOMPAPER2 As String = "CustomPaper2"
	    Public Const CUSTOMPAPER3 As String = "CustomPaper3"
	    Public Const CUSTOMPAPER4 As String = "CustomPaper4"
	    Public Const CUSTOMPAPER5 As String = "CustomPaper5"
	    Public Const CUSTOMPAPER6 As String = "CustomPaper6"
	    Public Const CUSTOMPAPER7 As String = "CustomPaper7"
	    Public Const CUSTOMPAPER8 As String = "CustomPaper8"
	    Public Const CUSTOMPAPER9 As String = "CustomPaper9"
	    Public Const CUSTOMPAPER10 As String = "CustomPaper10"
	    Public Const CUSTOMPAPER11 As String = "CustomPaper11"
	    Public Const CUSTOMPAPER12 As String = "CustomPaper12"
	    Public Const CUSTOMPAPER13 As String = "CustomPaper13"
	    Public Const CUSTOMPAPER14 As String = "CustomPaper14"
	    Public Const CUSTOMPAPER15 As String = "CustomPaper15"
	    Public Const CUSTOMPAPER16 As String = "CustomPaper16"
	    Public Const CUSTOMPAPER17 As String = "CustomPaper17"
	    Public Const CUSTOMPAPER18 As String = "CustomPaper18"
	    Public Const CUSTOMPAPER19 As String = "CustomPaper19"
	    Public Const CUSTOMPAPER20 As String = "CustomPaper20"
		'変数宣言部
		Private myIndex As String
		''' <summary>
		''' All four values are strings, including Count, which only becomes a number when a list's
		''' GetByType parses it.
		''' </summary>
		Private mySizeCode As String
		Private myPaperType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Index() As String
			Get
				Return myIndex
			End Get
			Set(ByVal Value As String)
				myIndex = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property SizeCode() As String
			Get
				Return mySizeCode
			End Get
			Set(ByVal Value As String)
				mySizeCode = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property PaperType() As String
			Get
				Return myPaperType
			End Get
			Set(ByVal Value As String)
				myPaperType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		''' <summary>
		''' Starting every field at an empty string lets Copy and Equals run on a fresh object
		''' without meeting Nothing.
		''' </summary>
		Public Sub New()
			myIndex = ""
			mySizeCode = ""
			myPaperType = ""
			myCount = ""
		End Sub

		''' <summary>
		''' Strings are immutable, so copying the four references gives an object that is fully
		''' independent of this one.
		''' </summary>
		Public Function Copy() As CBySizeCounterInfo

			Copy = New CBySizeCounterInfo()
			With Copy
				.Index = Me.Index
				.SizeCode = Me.SizeCode
				.PaperType = Me.PaperType
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' objInfo must not be Nothing, because the With block reads its members; the comparisons
		''' are ordinal, so "010" and "10" differ as counts.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfo) As Boolean

			With objInfo
				If Not Me.Index.Equals(.Index) Then Return False
				If Not Me.SizeCode.Equals(.SizeCode) Then Return False
				If Not Me.PaperType.Equals(.PaperType) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CBySizeCounterInfo
'***********************************

'*******************************
'*class CBySizeCounterInfoList
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CBySizeCounterInfoList
		Inherits System.Collections.CollectionBase


		''' <summary>
		''' GetByType compares these names with SizeCode, so SizeCode values on items must match
		''' these names exactly, including spellings such as In8_1_2x11.
		''' </summary>
		Enum EComSizeCode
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
		''' Typed access to the by-size items in this list; an index outside 0 to Count - 1 throws
		''' from the underlying list.
		''' </summary>
		Default Property item( ByVal index As Integer ) As CBySizeCounterInfo
			Get
				Return CType(List(index),CBySizeCounterInfo)
			End Get
			Set
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As CBySizeCounterInfo) As Integer
		    Return(List.Add(value))
		End Function
		Public Function IndexOf(ByVal value As CBySizeCounterInfo) As Integer
			Return(List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CBySizeCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CBySizeCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CBySizeCounterInfo) As Boolean
			Return(List.Contains(value))
		End Function
		
		''' <summary>
		''' Each entry in the new list comes from the item's own Copy, so Index, SizeCode, PaperType
		''' and Count are all carried over.
		''' </summary>
		Public Function Copy() as CBySizeCounterInfoList
			Dim _CBySizeCounterInfoList as CBySizeCounterInfoList
			Dim _index as integer

			_CBySizeCounterInfoList = New CBySizeCounterInfoList()
			
			For _index = 0 To Count - 1
				_CBySizeCounterInfoList.Add(Me.Item(_index).Copy())
			Next
			
			Return _CBySizeCounterInfoList
		
		End Function

		''' <summary>
		''' Compares the items pairwise by position, and each pair is compared on all four fields
		''' through the item's Equals.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CBySizeCounterInfoList) As Boolean
			Dim i as Integer

			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Count Then Return False
			
			For i = 0 To Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
			Next
			
			Return True
			
		End Function

		''' <summary>
		''' Matches on SizeCode alone, ignoring Index and PaperType, so when several paper types
		''' share a size code the first entry in list order supplies the count.
		''' </summary>
		Public Function GetByType(byval _Type as EComSizeCode) as long
			Dim _sType as String
			Dim _index as integer

			_sType = _Type.ToString()
			
			For _index = 0 To Count - 1
				' For example EComSizeCode.A4 matches only an item whose SizeCode is exactly "A4".
				If Me.Item(_index).SizeCode.Equals(_sType) Then
					' Parses the string Count of the matched item; an empty Count throws a
					' FormatException rather than returning -1.
					Return convert.ToInt64(Me.item(_index).Count())
				End If
			Next
		
			Return -1
			
		End Function
	End Class
End namespace
Namespace AdminInfo.Counter.Parameter
'************************************
'*end of class CBySizeCounterInfoList
'************************************
'*******************************
'*class CCopyCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CCopyCounterInfo
		''' <summary>
		''' Type is the key that list lookups compare against enum names, and Count is the reading
		''' kept as text.
		''' </summary>
		Private myType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		''' <summary>
		''' Empty strings rather than Nothing keep Equals from failing on a new instance.
		''' </summary>
		Public Sub New()
			myType = ""
			myCount = ""
		End Sub

		Public Function Copy() As CCopyCounterInfo

			Copy = New CCopyCounterInfo()
			With Copy
				.Type = Me.Type
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' Both fields must match exactly; passing Nothing throws, because the With block
		''' dereferences the argument.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CCopyCounterInfo) As Boolean

			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CCopyCounterInfo
'***********************************

'*******************************
'*class CModeCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CModeCounterInfo
		''' <summary>
		''' Type and Count are kept as strings in the same pattern as the other counter items.
		''' </summary>
		Private myType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		Public Sub New()
			myType = ""
			myCount = ""
		End Sub

		''' <summary>
		''' Returns a new object with the same Type and Count strings.
		''' </summary>
		Public Function Copy() As CModeCounterInfo

			Copy = New CModeCounterInfo()
			With Copy
				.Type = Me.Type
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' Ordinal comparison of Type and then Count; the argument must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CModeCounterInfo) As Boolean

			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CModeCounterInfo
'***********************************

'*******************************
'*class CModeCounterInfoList
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CModeCounterInfoList
		Inherits System.Collections.CollectionBase


		''' <summary>
		''' Typed access to the mode counter items in this list; unlike the other counter lists, it
		''' offers no lookup by type.
		''' </summary>
		Default Property item( ByVal index As Integer ) As CModeCounterInfo
			Get
				Return CType(List(index),CModeCounterInfo)
			End Get
			Set
				List(index) = Value
			End Set
		End Property
		Public Function Add(ByVal value As CModeCounterInfo) As Integer
		    Return(List.Add(value))
		End Function
		Public Function IndexOf(ByVal value As CModeCounterInfo) As Integer
			Return(List.IndexOf(value))
		End Function
		Public Sub Insert(ByVal index As Integer, ByVal value As CModeCounterInfo)
			List.Insert(index, value)
		End Sub
		Public Sub Remove(ByVal value As CModeCounterInfo)
			List.Remove(value)
		End Sub
		Public Function Contains(ByVal value As CModeCounterInfo) As Boolean
			Return(List.Contains(value))
		End Function
		
		''' <summary>
		''' Copies each item through CModeCounterInfo.Copy, in list order.
		''' </summary>
		Public Function Copy() as CModeCounterInfoList
			Dim _CModeCounterInfoList as CModeCounterInfoList
			Dim _index as integer

			_CModeCounterInfoList = New CModeCounterInfoList()
			
			For _index = 0 To Count - 1
				_CModeCounterInfoList.Add(Me.Item(_index).Copy())
			Next
			
			Return _CModeCounterInfoList
		
		End Function

		''' <summary>
		''' Lists with the same items in a different order compare unequal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CModeCounterInfoList) As Boolean
			Dim i as Integer

			If objInfo Is Nothing Then Return False
			If objInfo.Count <> Count Then Return False
			
			For i = 0 To Count - 1
				If Not objInfo.Item(i).Equals(Me.Item(i)) Then Return False
			Next
			
			Return True
			
		End Function

	End Class
'************************************
'*end of class CModeCounterInfoList
'************************************

'*******************************
'*class CPrintCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CPrintCounterInfo
		''' <summary>
		''' The print counter stores its kind and its reading as strings.
		''' </summary>
		Private myType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		Public Sub New()
			myType = ""
			myCount = ""
		End Sub

		''' <summary>
		''' A field-by-field copy; no objects are shared because strings are immutable.
		''' </summary>
		Public Function Copy() As CPrintCounterInfo

			Copy = New CPrintCounterInfo()
			With Copy
				.Type = Me.Type
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' Returns False at the first field that differs; the argument must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CPrintCounterInfo) As Boolean

			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CPrintCounterInfo
'***********************************

'*******************************
'*class CScanFaxCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CScanFaxCounterInfo
		''' <summary>
		''' These are the items CScanFaxCounterInfoList searches, with Type expected to hold an
		''' ETotalScanFaxCounterType name.
		''' </summary>
		Private myType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		Public Sub New()
			myType = ""
			myCount = ""
		End Sub

		''' <summary>
		''' Called by CScanFaxCounterInfoList.Copy for each entry in the list.
		''' </summary>
		Public Function Copy() As CScanFaxCounterInfo

			Copy = New CScanFaxCounterInfo()
			With Copy
				.Type = Me.Type
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' Called by CScanFaxCounterInfoList.Equals, so the case-sensitive match here decides
		''' whether two lists are equal.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CScanFaxCounterInfo) As Boolean

			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CScanFaxCounterInfo
'***********************************

'*******************************
'*class CTotalCounterInfo
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo.Counter.Parameter")>  _
	Public Class CTotalCounterInfo
		''' <summary>
		''' These are the items CTotalCounterInfoList searches, with Type expected to hold an
		''' ETotalCounterType2 name.
		''' </summary>
		Private myType As String
		Private myCount As String


		''' <summary>Get/Set property</summary>
		Public Property Type() As String
			Get
				Return myType
			End Get
			Set(ByVal Value As String)
				myType = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Count() As String
			Get
				Return myCount
			End Get
			Set(ByVal Value As String)
				myCount = Value
			End Set
		End Property

		Public Sub New()
			myType = ""
			myCount = ""
		End Sub

		''' <summary>
		''' Called by CTotalCounterInfoList.Copy for each entry in the list.
		''' </summary>
		Public Function Copy() As CTotalCounterInfo

			Copy = New CTotalCounterInfo()
			With Copy
				.Type = Me.Type
				.Count = Me.Count
			End With
		End Function


		''' <summary>
		''' Ordinal comparison of Type and then Count; passing Nothing throws.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTotalCounterInfo) As Boolean

			With objInfo
				If Not Me.Type.Equals(.Type) Then Return False
				If Not Me.Count.Equals(.Count) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CTotalCounterInfo
'***********************************

End namespace

Namespace AdminInfo
'***********************
'*class CStorageInf
'***********************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo")>  _
	Public Class CStorageInf
		'メンバ変数定義部
		Private myStorage As Storage.CStorage
		''' <summary>
		''' The storage summary and the hard disk list sit side by side, and Copy and Equals handle
		''' both.
		''' </summary>
		Private myHardDiskList As Storage.CHardDiskList

		''' <summary>Get/Set property</summary>
		Public Property Storage() As Storage.CStorage
			Get
				Return myStorage
			End Get
			Set(ByVal Value As Storage.CStorage)
				myStorage = Value
			End Set
		End Property

		''' <summary>Get/Set property</summary>
		Public Property HardDiskList() As Storage.CHardDiskList
			Get
				Return myHardDiskList
			End Get
			Set(ByVal Value As Storage.CHardDiskList)
				myHardDiskList = Value
			End Set
		End Property

		''' <summary>
		''' Both members are created here, so Copy and Equals can call through them on a new
		''' instance without a null check.
		''' </summary>
		Public Sub New()
			myStorage = New Storage.CStorage()
			myHardDiskList = New Storage.CHardDiskList()
		End Sub

		''' <summary>
		''' Hands the copying of both members to their own Copy methods instead of sharing the
		''' references.
		''' </summary>
		Public Function Copy() As CStorageInf
			Copy = New CStorageInf()
			With Copy
				.Storage = Me.Storage.Copy
				.HardDiskList = Me.HardDiskList.Copy
			End With
		End Function

		''' <summary>
		''' Compares Storage first, then HardDiskList, each through its own Equals; the argument
		''' must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CStorageInf) As Boolean
			With objInfo
				If Not Me.Storage.Equals(.Storage) Then Return False
				If Not Me.HardDiskList.Equals(.HardDiskList) Then Return False
			End With
			Return True
		End Function

	End Class
'***************************
'*end of class CStorageInf 
'***************************
End namespace
Namespace AdminInfo
'*******************************
'*class CTbsCertificateInf
'*******************************
	<System.Xml.Serialization.XmlType( _
	    Namespace:="DataObjectV55.Device.AdminInfo")>  _
	Public Class CTbsCertificateInf
		'メンバ変数定義部
		Private myVersion As String
		''' <summary>
		''' Most certificate fields are strings; Validity and SubjectPublicKeyInfo are nested
		''' objects that need their own Copy and Equals.
		''' </summary>
		Private mySerialNumber As String
		Private mySignature As String		
		Private myIssuer As String
		Private myValidity As Certificate.CCertificateInfValidity
		Private mySubject As String
		Private mySubjectPublicKeyInfo As Certificate.CSubjectPublicKeyInfo
		Private mySignatureAlgorithm As String
		Private mySignatureValue As String

		''' <summary>Get/Set property</summary>
		Public Property Version() As String
			Get
				Return myVersion
			End Get
			Set(ByVal Value As String)
				myVersion = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property SerialNumber() As String
			Get
				Return mySerialNumber
			End Get
			Set(ByVal Value As String)
				mySerialNumber = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Signature() As String
			Get
				Return mySignature
			End Get
			Set(ByVal Value As String)
				mySignature = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Issuer() As String
			Get
				Return myIssuer
			End Get
			Set(ByVal Value As String)
				myIssuer = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property Validity() As Certificate.CCertificateInfValidity
			Get
				Return myValidity
			End Get
			Set(ByVal Value As Certificate.CCertificateInfValidity)
				myValidity = Value
			End Set
		End Property

		''' <summary>Get/Set property</summary>
		Public Property Subject() As String
			Get
				Return mySubject
			End Get
			Set(ByVal Value As String)
				mySubject = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property SubjectPublicKeyInfo() As Certificate.CSubjectPublicKeyInfo
			Get
				Return mySubjectPublicKeyInfo
			End Get
			Set(ByVal Value As Certificate.CSubjectPublicKeyInfo)
				mySubjectPublicKeyInfo = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property SignatureAlgorithm() As String
			Get
				Return mySignatureAlgorithm
			End Get
			Set(ByVal Value As String)
				mySignatureAlgorithm = Value
			End Set
		End Property
		''' <summary>Get/Set property</summary>
		Public Property SignatureValue() As String
			Get
				Return mySignatureValue
			End Get
			Set(ByVal Value As String)
				mySignatureValue = Value
			End Set
		End Property

		''' <summary>
		''' String fields start empty, and both nested objects are created, so every member is
		''' non-null on a new instance.
		''' </summary>
		Public Sub New()
			myVersion = ""
			mySerialNumber = ""
			mySignature = ""
			myIssuer = ""
			myValidity = New Certificate.CCertificateInfValidity()
			mySubject = ""
			mySubjectPublicKeyInfo = New Certificate.CSubjectPublicKeyInfo()
			mySignatureAlgorithm = ""
			mySignatureValue = ""
		End Sub

		''' <summary>
		''' String fields are assigned directly, while Validity and SubjectPublicKeyInfo go through
		''' their own Copy methods so the copy does not share those objects.
		''' </summary>
		Public Function Copy() As CTbsCertificateInf

			Copy = New CTbsCertificateInf()
			With Copy
				.Version = Me.Version
				.SerialNumber = Me.SerialNumber
				.Signature = Me.Signature
				.Issuer = Me.Issuer
				.Validity = Me.Validity.Copy()
				.Subject = Me.Subject
				.SubjectPublicKeyInfo = Me.SubjectPublicKeyInfo.Copy()
				.SignatureAlgorithm = Me.SignatureAlgorithm
				.SignatureValue = Me.SignatureValue
			End With
		End Function


		''' <summary>
		''' Checks the nine fields in declaration order and stops at the first one that differs; the
		''' nested objects use their own Equals, and the argument must not be Nothing.
		''' </summary>
		Public Overloads Function Equals(ByVal objInfo As CTbsCertificateInf) As Boolean

			With objInfo
				If Not Me.Version.Equals(.Version) Then Return False
				If Not Me.SerialNumber.Equals(.SerialNumber) Then Return False
				If Not Me.Signature.Equals(.Signature) Then Return False
				If Not Me.Issuer.Equals(.Issuer) Then Return False
				If Not Me.Validity.Equals(.Validity) Then Return False
				If Not Me.Subject.Equals(.Subject) Then Return False
				If Not Me.SubjectPublicKeyInfo.Equals(.SubjectPublicKeyInfo) Then Return False
				If Not Me.SignatureAlgorithm.Equals(.SignatureAlgorithm) Then Return False
				If Not Me.SignatureValue.Equals(.SignatureValue) Then Return False
			End With

			Return True
		End Function
	End Class
'************************************
'*end of class CTbsCertificateInf 
'***********************************

End namespace

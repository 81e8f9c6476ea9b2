' Holds finisher descriptions for XML serialization: a CFinisher carries product text, a
' CFinisherSupportFunction of Boolean capability flags and a CFinisherOptionCollection of named
' options, each with an attached flag. Both collection classes wrap CollectionBase to give typed
' indexing, adding, inserting, removing and lookup. Each also has a Copy that builds a new list
' over the same element objects, and an Equals overload that compares counts and then elements
' position by position. The XmlArray and XmlArrayItem attributes make OptionList serialize as one
' container element with an Option child for each entry.
Namespace parameter

' The class of Finisher information.
Public Class CFinisher
	' Product Name
	<System.Xml.Serialization.XmlElement(ElementName:="ProductName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public ProductName As String

	' Product Description
	<System.Xml.Serialization.XmlElement(ElementName:="Description", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Description As String

	' Finisher Function
	<System.Xml.Serialization.XmlElement(ElementName:="SupportFunction", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public SupportFunction As CFinisherSupportFunction

	' Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="AvailablePunchPoint", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public AvailablePunchPoint As String

	' Finisher Option List
	<System.Xml.Serialization.XmlArrayItem(ElementName:="Option", Type:=GetType(CFinisherOption), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	<System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public OptionList As CFinisherOptionCollection

	' The constructor of Finsher information.
	Public Sub New()
		' Creating the nested members here means a new CFinisher has non-Nothing SupportFunction
		' and OptionList, so callers can set flags or add options without a null check.
		SupportFunction = New CFinisherSupportFunction()
		OptionList = New CFinisherOptionCollection()
	End Sub

End Class

''' <summary>
''' Typed list of CFinisher built on CollectionBase, whose inner List validates each value and keeps
''' Count.
''' </summary>
Public Class CFinisherCollection
	Inherits System.Collections.CollectionBase

	Public Default Property Item(ByVal index As Integer) As CFinisher
		Get
			' The value is cast back from Object; index must be in 0 to Count - 1, or
			' CollectionBase throws ArgumentOutOfRangeException.
			Item = CType(List(index), CFinisher)
		End Get
		Set(ByVal Value As CFinisher)
			List(index) = Value
		End Set
	End Property

	''' <summary>
	''' The return value is the zero-based position of the new entry, which equals the old Count.
	''' For example, adding to a two-item list returns 2.
	''' </summary>
	Public Function Add(ByVal value As CFinisher) As Integer
		Add = List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As CFinisher) As Integer
		IndexOf = List.IndexOf(value)
	End Function

	''' <summary>
	''' An index equal to Count appends; any larger index throws.
	''' </summary>
	Public Sub Insert(ByVal index As Integer, ByVal Value As CFinisher)
		List.Insert(index, Value)
	End Sub

	''' <summary>
	''' The item is found through the list's IndexOf, so matching follows the element's Equals.
	''' </summary>
	Public Sub Remove(ByVal value As CFinisher)
		List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CFinisher) As Boolean
		Contains = List.Contains(value)
	End Function

	''' <summary>
	''' Shallow copy: the new collection is separate, so adding to or removing from it leaves this
	''' one unchanged. The CFinisher objects themselves are shared, so editing a field through the
	''' copy is seen through the original too.
	''' </summary>
	Public Function Copy() As CFinisherCollection
		Dim finishers As New CFinisherCollection()
		For i As Integer = 0 To Count - 1
			finishers.Add(Item(i))
		Next
		Return finishers
	End Function

	''' <summary>
	''' This overloads Equals for a CFinisherCollection argument and does not override
	''' Object.Equals, so code that calls Equals through an Object reference does not reach it.
	''' </summary>
	Public Function Equals(ByVal objInfo As CFinisherCollection) As Boolean
		' A Nothing argument gives False instead of throwing.
		If objInfo Is Nothing Then
			Return False
		End If

		' Lists of different length are unequal before any element is compared; two empty lists
		' skip the loop and return True.
		If objInfo.Count <> Count Then
			Return False
		End If

		' The comparison is order-sensitive: [A, B] against [B, A] fails at index 0. Each pair is
		' compared with CFinisher's Equals, which this class does not override, so it compares
		' references. A Copy therefore equals its source, but two separately built lists with the
		' same field values do not.
		For i As Integer = 0 To Count - 1
			If objInfo.Item(i).Equals(Item(i)) = False Then
				Return False
			End If
		Next

		Return True
	End Function

End Class

' The class of Finisher option.
Public Class CFinisherOption
	' Option Name
	<System.Xml.Serialization.XmlElement(ElementName:="Name", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Name As String

	' Option Attached
	<System.Xml.Serialization.XmlElement(ElementName:="Attached", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Attached As Boolean

End Class

''' <summary>
''' Mirrors CFinisherCollection for CFinisherOption entries, with the same indexing, shallow Copy
''' and ordered Equals behaviour.
''' </summary>
Public Class CFinisherOptionCollection
	Inherits System.Collections.CollectionBase

	Public Default Property Item(ByVal index As Integer) As CFinisherOption
		Get
			Item = CType(List(index), CFinisherOption)
		End Get
		Set(ByVal Value As CFinisherOption)
			List(index) = Value
		End Set
	End Property

	Public Function Add(ByVal value As CFinisherOption) As Integer
		Add = List.Add(value)
	End Function

	Public Function IndexOf(ByVal value As CFinisherOption) As Integer
		IndexOf = List.IndexOf(value)
	End Function

	Public Sub Insert(ByVal index As Integer, ByVal Value As CFinisherOption)
		List.Insert(index, value)
	End Sub

	Public Sub Remove(ByVal value As CFinisherOption)
		List.Remove(value)
	End Sub

	Public Function Contains(ByVal value As CFinisherOption) As Boolean
		Contains = List.Contains(value)
	End Function

	''' <summary>
	''' Options are shared with the source, so toggling Attached on an item in the copy also changes
	''' the original.
	''' </summary>
	Public Function Copy() As CFinisherOptionCollection
		Dim options As New CFinisherOptionCollection()
		For i As Integer = 0 To Count - 1
			options.Add(Item(i))
		Next
		Return options
	End Function

	Public Function Equals(ByVal objInfo As CFinisherOptionCollection) As Boolean
		If objInfo Is Nothing Then
			Return False
		End If

		If objInfo.Count <> Count Then
			Return False
		End If

		' CFinisherOption defines no Equals of its own, so each pair matches only when both
		' positions hold the same object.
		For i As Integer = 0 To Count - 1
			If objInfo.Item(i).Equals(Item(i)) = False Then
				Return False
			End If
		Next

		Return True
	End Function

End Class

' The class of Finisher Support Function.
Public Class CFinisherSupportFunction
	' Shift 
	<System.Xml.Serialization.XmlElement(ElementName:="Shift", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Shift As Boolean

	' Mail Bin
	<System.Xml.Serialization.XmlElement(ElementName:="MailBin", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MailBin As Boolean

	' Corner Staple
	<System.Xml.Serialization.XmlElement(ElementName:="CornerStaple", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CornerStaple As Boolean

	' Side Staple
	<System.Xml.Serialization.XmlElement(ElementName:="SideStaple", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public SideStaple As Boolean

	' 2 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch2Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch2Point As Boolean

	' 3 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch3Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch3Point As Boolean

	' 4 Punch Point
	<System.Xml.Serialization.XmlElement(ElementName:="Punch4Point", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Punch4Point As Boolean

	' Center Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="CenterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CenterFold As Boolean

	' Multi Center Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="MultiCenterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MultiCenterFold As Boolean

	' Z Fold
	<System.Xml.Serialization.XmlElement(ElementName:="ZFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public ZFold As Boolean

	' Zigzag Fold
	<System.Xml.Serialization.XmlElement(ElementName:="ZigzagFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public ZigzagFoｌd As Boolean

	' Letter Fold
	<System.Xml.Serialization.XmlElement(ElementName:="LetterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public LetterFold As Boolean

	' Multi Letter Fold
	<System.Xml.Serialization.XmlElement(ElementName:="MultiLetterFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public MultiLetterFold As Boolean

	' Double Parallel Fold
	<System.Xml.Serialization.XmlElement(ElementName:="DoubleParallelFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public DoubleParallelFold As Boolean

	' Gate Fold 
	<System.Xml.Serialization.XmlElement(ElementName:="GateFold", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public GateFold As Boolean

	' Saddle Stich Bind 
	<System.Xml.Serialization.XmlElement(ElementName:="SaddleStich", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public SaddleStich As Boolean

	' Perfect Binding 
	<System.Xml.Serialization.XmlElement(ElementName:="PerfectBinding", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PerfectBinding As Boolean

	' Cover / Insert 
	<System.Xml.Serialization.XmlElement(ElementName:="CoverInsert", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CoverInsert As Boolean

	' Trimming 
	<System.Xml.Serialization.XmlElement(ElementName:="Trimming", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Trimming As Boolean

End Class

End Namespace

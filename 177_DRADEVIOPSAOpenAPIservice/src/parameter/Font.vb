Imports System.Xml.Serialization
Imports System.Xml.Schema

Namespace parameter

''' <summary>
''' The class of font information.
''' </summary>
Public Class CFont
	''' <summary>
	''' Point
	''' </summary>
	<XmlElement(ElementName:="Point", Form:=XmlSchemaForm.Unqualified)> _
	Public Point As Long

	''' <summary>
	''' Pitch
	''' </summary>
	<XmlElement(ElementName:="Pitch", Form:=XmlSchemaForm.Unqualified)> _
	Public Pitch As Long

	''' <summary>
	''' Unit
	''' </summary>
	''' <remarks>This name is unit name.</remarks>
	<XmlElement(ElementName:="Unit", Form:=XmlSchemaForm.Unqualified)> _
	Public Unit As String

	''' <summary>
	''' Symbol
	''' </summary>
	''' <remarks>This name is symbol name.</remarks>
	<XmlElement(ElementName:="Symbol", Form:=XmlSchemaForm.Unqualified)> _
	Public Symbol As String

	''' <summary>
	''' Typeface
	''' </summary>
	''' <remarks>This name is type face.</remarks>
	<XmlElement(ElementName:="Typeface", Form:=XmlSchemaForm.Unqualified)> _
	Public Typeface As String

End Class

''' <summary>
''' Function limits. No ElementName is given, so each element is named after its field, and renaming
''' a field changes the XML. Missing elements read as False, which is the same as disabled.
''' </summary>
Public Class CFunctionLimit

	''' <summary>
	''' Enable Print
	''' </summary>
	<XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnablePrint As Boolean


	''' <summary>
	''' Enable Scan
	''' </summary>
	<XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnableScan As Boolean


	''' <summary>
	''' Enable Copy
	''' </summary>
	<XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnableCopy As Boolean


	''' <summary>
	''' Enable Fax
	''' </summary>
	<XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnableFaxSend As Boolean


	''' <summary>
	''' Enable Box Scan
	''' </summary>
	<XmlElement(Form:=XmlSchemaForm.Unqualified)> _
	Public EnableBox As Boolean

End Class

''' <summary>
''' The class of filtering.
''' </summary>
Public Class CFiltering
	''' <summary>
	''' Admission information
	''' </summary>
	<XmlElement(ElementName:="Admission", Form:=XmlSchemaForm.Unqualified)> _
	Public Admission As CFilterRange

	''' <summary>
	''' Rejection information
	''' </summary>
	<XmlElement(ElementName:="Rejection", Form:=XmlSchemaForm.Unqualified)> _
	Public Rejection As CFilterRange

	''' <summary>
	''' The constructor of Filtering.
	''' </summary>
	Public Sub New()
		' Admission and Rejection are separate instances, so enabling or filling one list never
		' affects the other.
		Admission = New CFilterRange()
		Rejection = New CFilterRange()
	End Sub

End Class

''' <summary>
''' The class of filter range.
''' </summary>
Public Class CFilterRange
	''' <summary>
	''' Enable
	''' </summary>
	<XmlElement(ElementName:="Enable", Form:=XmlSchemaForm.Unqualified)> _
	Public Enable As Boolean

	''' <summary>
	''' Address range collection
	''' </summary>
	<XmlArray(Form:=XmlSchemaForm.Unqualified)> _
	<XmlArrayItem(ElementName:="AddressRange", Type:=GetType(CAddressRange), Form:=XmlSchemaForm.Unqualified)> _
	Public AddressRangeList As CAddressRangeCollection

	''' <summary>
	''' The constructor of the filter range.
	''' </summary>
	Public Sub New()
		' The list starts empty, so a filter with no ranges writes an empty AddressRangeList
		' element instead of omitting it, and readers can loop without a Nothing check.
		AddressRangeList = New CAddressRangeCollection()
	End Sub

End Class

End Namespace

' Pairs an on/off flag with a list of SMB printer entries, written as an SmbPrinterList element
' containing SmbPrinter items.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrintFunction
		<XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> Public Enable As Boolean
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="SmbPrinter", Type:=GetType(CSmbPrinter), Form:=Schema.XmlSchemaForm.Unqualified)> Public SmbPrinterList As New CSmbPrinterCollection()
	End Class
End Namespace

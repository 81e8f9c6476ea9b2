' Exposes a list of status entries, written as a StatusList element whose children are each named
' Status.
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrinter
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="Status", Type:=GetType(CStatus), Form:=Schema.XmlSchemaForm.Unqualified)> Public StatusList As New CStatusCollection()
	End Class

End Namespace

' Wraps a list of PDL entries, written as a PdlInfoList element with one PdlInfo child per entry.
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrint
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="PdlInfo", Type:=GetType(CPdlInfo), Form:=Schema.XmlSchemaForm.Unqualified)> Public PdlInfoList As New CPdlInfoCollection()
	End Class

End Namespace

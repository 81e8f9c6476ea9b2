' Holds PostScript output options: two string choices passed through as written, and three Boolean
' switches that accept true, false, 1 or 0 when read and are written as true or false.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPsSetting
		<XmlElement(ElementName:="ColorPrint", Form:=Schema.XmlSchemaForm.Unqualified)> Public ColorPrint As String
		<XmlElement(ElementName:="PageOrder", Form:=Schema.XmlSchemaForm.Unqualified)> Public PageOrder As String
		<XmlElement(ElementName:="PsErrorPrint", Form:=Schema.XmlSchemaForm.Unqualified)> Public PsErrorPrint As Boolean
		<XmlElement(ElementName:="PrintCoverPage", Form:=Schema.XmlSchemaForm.Unqualified)> Public PrintCoverPage As Boolean
		<XmlElement(ElementName:="CourierSubstitution", Form:=Schema.XmlSchemaForm.Unqualified)> Public CourierSubstitution As Boolean
	End Class

End Namespace

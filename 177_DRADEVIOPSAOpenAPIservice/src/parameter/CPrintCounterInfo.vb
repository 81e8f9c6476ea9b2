' Carries print counts as 64-bit Long values: total, black-and-white, full color, two-color,
' single color and duplex. A nested large-size counter object is created with the record, so it is
' never Nothing on a new instance.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrintCounterInfo
		<XmlElement(ElementName:="TotalCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public TotalCounter As Long
		<XmlElement(ElementName:="BwCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public BwCounter As Long
		<XmlElement(ElementName:="FullColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public FullColorCounter As Long
		<XmlElement(ElementName:="BiColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public BiColorCounter As Long
		<XmlElement(ElementName:="MonoColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public MonoColorCounter As Long
		<XmlElement(ElementName:="DuplexCounter", Form:=Schema.XmlSchemaForm.Unqualified)> Public DuplexCounter As Long
		<XmlElement(ElementName:="LargeSizeCounterInfo", Form:=Schema.XmlSchemaForm.Unqualified)> Public LargeSizeCounterInfo As New CLargeSizeCounterInfo()
	End Class

End Namespace

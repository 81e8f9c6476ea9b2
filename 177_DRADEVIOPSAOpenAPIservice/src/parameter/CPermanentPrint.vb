' Groups print settings into general, PCL, PostScript and TIFF sections. Each section is created
' up front, so a new instance serializes all four as nested elements without null checks.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPermanentPrint
		<XmlElement(ElementName:="GeneralSetting", Form:=Schema.XmlSchemaForm.Unqualified)> Public GeneralSetting As New CGeneralSetting()
		<XmlElement(ElementName:="PclSetting", Form:=Schema.XmlSchemaForm.Unqualified)> Public PclSetting As New CPclSetting()
		<XmlElement(ElementName:="PsSetting", Form:=Schema.XmlSchemaForm.Unqualified)> Public PsSetting As New CPsSetting()
		<XmlElement(ElementName:="TiffSetting", Form:=Schema.XmlSchemaForm.Unqualified)> Public TiffSetting As New CTiffSetting()
	End Class

End Namespace

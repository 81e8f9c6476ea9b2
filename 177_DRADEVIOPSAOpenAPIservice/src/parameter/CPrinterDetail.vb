' Gathers input, output, consumable, marker and media-path details into one serializable object.
' All five members are created up front, and the consumables are written as a ConsumableList
' element with one Consumable child per entry.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrinterDetail
		<XmlElement(ElementName:="Input", Form:=Schema.XmlSchemaForm.Unqualified)> Public Input As New CInput()
		<XmlElement(ElementName:="Output", Form:=Schema.XmlSchemaForm.Unqualified)> Public Output As New CPrinterOutput()
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="Consumable", Type:=GetType(CConsumable), Form:=Schema.XmlSchemaForm.Unqualified)> Public ConsumableList As New CConsumableCollection
		<XmlElement(ElementName:="Marker", Form:=Schema.XmlSchemaForm.Unqualified)> Public Marker As New CMarker
		<XmlElement(ElementName:="MediaPath", Form:=Schema.XmlSchemaForm.Unqualified)> Public MediaPath As New CMediaPath
	End Class

End Namespace

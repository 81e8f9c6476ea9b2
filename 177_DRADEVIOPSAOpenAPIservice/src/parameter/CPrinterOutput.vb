' Holds two lists, output trays and finishers. Each starts empty and is written as its own wrapper
' element: TrayList with Tray items and FinisherList with Finisher items.
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPrinterOutput
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="Tray", Type:=GetType(COutputTray), Form:=Schema.XmlSchemaForm.Unqualified)> Public TrayList As New COutputTrayCollection()
		<XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)> <XmlArrayItem(ElementName:="Finisher", Type:=GetType(CFinisher), Form:=Schema.XmlSchemaForm.Unqualified)> Public FinisherList As New CFinisherCollection()
	End Class

End Namespace

Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Tray information carried as a plain array, written as a TrayList element with one Tray child per
''' entry.
''' </summary>
Public Class CFeedTrayStatus
	''' <summary>
	''' An array of tray information 
	''' </summary>
	<System.Xml.Serialization.XmlArrayItem(ElementName:="Tray", Type:=GetType(CInputTray), Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	<System.Xml.Serialization.XmlArray(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public TrayList() As CInputTray

	''' <summary>
	''' The constructor of CFeedTrayStatus.
	''' </summary>
	Public Sub New()
		' Starts as a zero-length array, so TrayList.Length is 0 rather than failing on Nothing.
		' An empty TrayList element is written when no trays are present.
		TrayList = New CInputTray() {}
	End Sub

End Class

End Namespace

' Bundles parallel, USB, IEEE 1394, Ethernet, token ring and wireless interface settings into one
' serializable object. Each section is instantiated with the object, so it is present rather than
' Nothing and gets its own element when written.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPhysical
		<XmlElement(ElementName:="Parallel", Form:=Schema.XmlSchemaForm.Unqualified)> Public Parallel As New CParallel()
		<XmlElement(ElementName:="Usb", Form:=Schema.XmlSchemaForm.Unqualified)> Public Usb As New CUsb()
		<XmlElement(ElementName:="Ieee1394", Form:=Schema.XmlSchemaForm.Unqualified)> Public Ieee1394 As New CIeee1394()
		<XmlElement(ElementName:="Ethernet", Form:=Schema.XmlSchemaForm.Unqualified)> Public Ethernet As New CEthernet()
		<XmlElement(ElementName:="TokenRing", Form:=Schema.XmlSchemaForm.Unqualified)> Public TokenRing As New CTokenRing()
		<XmlElement(ElementName:="Wireless", Form:=Schema.XmlSchemaForm.Unqualified)> Public Wireless As New CWireless()
	End Class

End Namespace

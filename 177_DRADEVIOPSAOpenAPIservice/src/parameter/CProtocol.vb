' Groups SNMP, TCP/IP, NetWare, AppleTalk and Windows network settings under one object. Each
' nested section is instantiated up front, so it serializes as its own element without null
' checks.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CProtocol
		<XmlElement(ElementName:="Snmp", Form:=Schema.XmlSchemaForm.Unqualified)> Public Snmp As New CSnmp()
		<XmlElement(ElementName:="Tcpip", Form:=Schema.XmlSchemaForm.Unqualified)> Public Tcpip As New CTcpip()
		<XmlElement(ElementName:="NetWare", Form:=Schema.XmlSchemaForm.Unqualified)> Public NetWare As New CNetWare()
		<XmlElement(ElementName:="AppleTalk", Form:=Schema.XmlSchemaForm.Unqualified)> Public AppleTalk As New CAppleTalk()
		<XmlElement(ElementName:="WindowsNetwork", Form:=Schema.XmlSchemaForm.Unqualified)> Public WindowsNetwork As New CWindowsNetwork()
	End Class

End Namespace

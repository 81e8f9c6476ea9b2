Namespace parameter

''' <summary>
''' The class of fax mode setting.
''' </summary>
Public Class CFaxMode
	''' <summary>
	''' Fax Capability
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public FaxCapability As Boolean

	''' <summary>
	''' V34
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public V34 As Boolean

	''' <summary>
	''' ECM
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Ecm As Boolean

	''' <summary>
	''' International
	''' </summary>
	''' <remarks>International: ("Disable", "Enable")</remarks>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public International As Boolean

	''' <summary>
	''' Communication Line
	''' </summary>
	''' <remarks>CommunicationLine: ("ISDN", "IP")</remarks>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public CommunicationLine As String

End Class

''' <summary>
''' The class of fax send mode setting.
''' </summary>
Public Class CFaxSendMode

	''' <summary>
	''' Quick Send
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public QuickSend As Boolean

	''' <summary>
	''' Time Access
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public TimeAccess As Boolean

	''' <summary>
	''' Time Access Value
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public TimeAccessValue As CTimeAccessValue

	''' <summary>
	''' Polling Receive
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public PollingReceive As Boolean

	''' <summary>
	''' F-Code
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public FCode As String

	''' <summary>
	''' Sub-Code 
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified, ElementName:="Sub")> _
	Public SubCode As String

	''' <summary>
	''' Password
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public Pwd As String

	''' <summary>
	''' ID Send
	''' </summary>
	<System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
	Public IdSend As Boolean

	''' <summary>
	''' The construsctor of CFaxSendMode.
	''' </summary>
	Public Sub New()
		' TimeAccessValue is never Nothing after construction, so its element is written even when
		' TimeAccess is False. SubCode is bound to the element name "Sub" through ElementName, so
		' the field can be renamed safely. The other fields take their element names from the
		' field names, so renaming them changes the XML.
		TimeAccessValue = New CTimeAccessValue()
	End Sub

End Class

End Namespace

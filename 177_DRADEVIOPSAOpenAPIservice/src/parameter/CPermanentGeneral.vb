' Holds general device settings as a flat XmlSerializer-mapped record: integer and string options,
' Boolean flags, and two nested objects for summer time and alert mail. Both nested objects are
' created with the record, so callers can set their fields directly without checking for Nothing.
' String fields left as Nothing are omitted when the record is serialized.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

	Public Class CPermanentGeneral
		''' <summary>
		''' Integer elements must contain whole numbers when read. Non-numeric text makes
		''' Deserialize fail with InvalidOperationException.
		''' </summary>
		<XmlElement(ElementName:="PanelReset", Form:=Schema.XmlSchemaForm.Unqualified)> Public PanelReset As Integer
		<XmlElement(ElementName:="EnergySave", Form:=Schema.XmlSchemaForm.Unqualified)> Public EnergySave As Integer
		<XmlElement(ElementName:="Sleep", Form:=Schema.XmlSchemaForm.Unqualified)> Public Sleep As Integer
		<XmlElement(ElementName:="PriorityDevice", Form:=Schema.XmlSchemaForm.Unqualified)> Public PriorityDevice As String
		<XmlElement(ElementName:="AcsLevel", Form:=Schema.XmlSchemaForm.Unqualified)> Public AcsLevel As Integer
		<XmlElement(ElementName:="PanelLanguage", Form:=Schema.XmlSchemaForm.Unqualified)> Public PanelLanguage As String
		<XmlElement(ElementName:="LengthUnit", Form:=Schema.XmlSchemaForm.Unqualified)> Public LengthUnit As String
        <XmlElement(ElementName:="SummerTime", Form:=Schema.XmlSchemaForm.Unqualified)> Public SummerTime As New CSummerTime()
		<XmlElement(ElementName:="AlertMail", Form:=Schema.XmlSchemaForm.Unqualified)> Public AlertMail As New CAlertMail()
		<XmlElement(ElementName:="PermissionEditAbbr", Form:=Schema.XmlSchemaForm.Unqualified)> Public PermissionEditAbbr As String
		<XmlElement(ElementName:="PermissionEditTitle", Form:=Schema.XmlSchemaForm.Unqualified)> Public PermissionEditTitle As String
		<XmlElement(ElementName:="PermissionDirectEditAddress", Form:=Schema.XmlSchemaForm.Unqualified)> Public PermissionDirectEditAddress As String
        ''' <summary>
        ''' Boolean elements accept true, false, 1 or 0 when read and are written as true or false.
        ''' </summary>
        <XmlElement(ElementName:="SecurityLevelUp", Form:=Schema.XmlSchemaForm.Unqualified)> Public SecurityLevelUp As Boolean
        <XmlElement(ElementName:="PasswordAgreement", Form:=Schema.XmlSchemaForm.Unqualified)> Public PasswordAgreement As Boolean
		<XmlElement(ElementName:="FCode", Form:=Schema.XmlSchemaForm.Unqualified)> Public FCode As Boolean
		<XmlElement(ElementName:="KeyMode", Form:=Schema.XmlSchemaForm.Unqualified)> Public KeyMode As String
	End Class

End Namespace

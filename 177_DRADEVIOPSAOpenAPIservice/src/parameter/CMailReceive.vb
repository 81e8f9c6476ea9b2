' Holds mail-receive settings as XML-serializable fields. Every element is unqualified and named
' after its field, value fields default to False or 0, and strings left as Nothing are not
' written.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMailReceive
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
        <XmlElement(ElementName:="ServerType", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerType As String
        <XmlElement(ElementName:="ServerAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerAddress As String
        ''' <summary>
        ''' PortNo stays 0 when the element is missing on reading.
        ''' </summary>
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer
        <XmlElement(ElementName:="User", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public User As String
        <XmlElement(ElementName:="Password", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Password As String

        <XmlElement(ElementName:="AutoReceive", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public AutoReceive As Boolean
        ''' <summary>
        ''' PollingInterval and TimeOut are bare Integers, and no unit or range is enforced here.
        ''' </summary>
        <XmlElement(ElementName:="PollingInterval", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public PollingInterval As Integer
        <XmlElement(ElementName:="ReplayMdn", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public ReplayMdn As Boolean
        <XmlElement(ElementName:="TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public TimeOut As Integer
        ''' <summary>
        ''' Apop is a plain flag, and nothing in this class ties it to ServerType.
        ''' </summary>
        <XmlElement(ElementName:="Apop", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Apop As Boolean
    End Class
End Namespace

' Holds mail-send settings: server, port, addresses and a timeout as plain fields. Mdn,
' Authentication, ServerLimit and BinaryDivision objects are created with each instance, so all
' four are written even when left unset.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMailSend
        <XmlElement(ElementName:="Enable", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean

        <XmlElement(ElementName:="ServerAddress", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerAddress As String

        ''' <summary>
        ''' PortNo and TimeOut default to 0 and carry no range check here.
        ''' </summary>
        <XmlElement(ElementName:="PortNo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public PortNo As Integer

        <XmlElement(ElementName:="From", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public From As String

        <XmlElement(ElementName:="ReplyTo", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ReplyTo As String

        ''' <summary>
        ''' The MdnTo inside Mdn is separate from ReplyTo, and this class does not copy one into the
        ''' other.
        ''' </summary>
        <XmlElement(ElementName:="Mdn", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Mdn As New CMdn

        <XmlElement(ElementName:="Authentication", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Authentication As New CAuthentication

        <XmlElement(ElementName:="TimeOut", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public TimeOut As Integer

        <XmlElement(ElementName:="ServerLimit", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public ServerLimit As New CServerLimit

        <XmlElement(ElementName:="BinaryDivision", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public BinaryDivision As New CBinaryDivision

    End Class
End Namespace

Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Fax Address
''' </summary>
Public Class CFaxAddress

    ''' <summary>
    ''' With no ElementName, the element takes the field name PhoneNumber and is unqualified.
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public PhoneNumber As String

End Class

''' <summary>
''' Fax Counter Information
''' </summary>
Public Class CFaxCounterInfo

    ''' <summary>
    ''' Fax Sending Counter
    ''' </summary>
    <XmlElement(Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public FaxSendCounter As Long
End Class
End Namespace

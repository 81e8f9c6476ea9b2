' Wraps one abbreviation object, which is created with the request.
Imports System.Xml.Serialization

Public Class CAppReqSetAbbr
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Abbr As New parameter.CAbbr
End Class

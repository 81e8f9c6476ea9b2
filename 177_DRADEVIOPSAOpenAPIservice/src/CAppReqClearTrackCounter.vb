' Clears track counters behind an administrator password. AllItem is a Boolean and is always
' written, as false when unset; TrackID and TrackName are omitted while Nothing.
Imports System.Xml.Serialization

Public Class CAppReqClearTrackCounter
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
  Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public AdminPassword As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackName As String

End Class

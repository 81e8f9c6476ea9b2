' Names a track by ID and name along with a password; each of the three strings becomes an
' unqualified element.
Imports System.Xml.Serialization

Public Class CAppReqConfirmTrack
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackName As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public Password As String

End Class

' Names a track by ID and name with an AllItem flag; the Boolean element is written even when
' false.
Imports System.Xml.Serialization

Public Class CAppReqDeleteTrack
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
   Public AllItem As Boolean
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackID As String
    <XmlElementAttribute(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
    Public TrackName As String

End Class

' Holds WEP settings: an Enable flag, a UseKey string and a KeyList. KeyList is serialized as a
' KeyList wrapper element with one unqualified Key child for each CKey item.
Imports DRADEVIO.PSA.OpenAPI.service
Imports System.Xml.Serialization

Namespace Global.DRADEVIO.PSA.OpenAPI.service.parameter
Public Class CWep
    <XmlElement("Enable", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public Enable As Boolean
    <XmlElement("UseKey", Form:=Schema.XmlSchemaForm.Unqualified)>
    Public UseKey As String

    <XmlArray(Form:=Schema.XmlSchemaForm.Unqualified)>
    <XmlArrayItem("Key", GetType(CKey), Form:=Schema.XmlSchemaForm.Unqualified)>
    Public KeyList As CKeyCollection


    ''' <summary>
    ''' Creating the list here means a new instance writes an empty KeyList wrapper instead of
    ''' leaving it out.
    ''' </summary>
    Public Sub New()
        KeyList = New CKeyCollection
    End Sub
End Class

End Namespace

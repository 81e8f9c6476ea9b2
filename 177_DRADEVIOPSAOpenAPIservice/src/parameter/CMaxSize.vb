' Holds an X and Y pair as Long, written as X and Y elements, so values past the Integer range
' fit.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMaxSize
        <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public X As Long
        <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public Y As Long
    End Class
End Namespace

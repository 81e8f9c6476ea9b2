' Holds six Long counters, each written as an unqualified element named after its field and 0
' until set.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CLargeSizeCounterInfo  'version 3.4.1
        ''' <summary>
        ''' TotalCounter is stored as given. Nothing here derives it from the other five counters or
        ''' checks it against them.
        ''' </summary>
        <XmlElement(ElementName:="TotalCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public TotalCounter As Long
        <XmlElement(ElementName:="BwCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public BwCounter As Long
        <XmlElement(ElementName:="FullColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public FullColorCounter As Long
        <XmlElement(ElementName:="BiColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public BiColorCounter As Long
        <XmlElement(ElementName:="MonoColorCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public MonoColorCounter As Long
        <XmlElement(ElementName:="DuplexCounter", Form:=Schema.XmlSchemaForm.Unqualified)>
        Public DuplexCounter As Long

    End Class
End Namespace

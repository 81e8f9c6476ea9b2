Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' Duplex Mode 
''' </summary>
Public Class CDuplexMode

    ''' <summary>
    ''' Max Speed
    ''' </summary>
    <XmlElement(ElementName:="MaxSpeed", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MaxSpeed As Integer
    ''' <summary>
    ''' MAX size for the Duplex
    ''' </summary>
    <XmlElement(ElementName:="MaxSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MaxSize As CSimpleSize = New CSimpleSize

    ''' <summary>
    ''' Min size for the Duplex
    ''' </summary>
    <XmlElement(ElementName:="MinSize", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public MinSize As CSimpleSize = New CSimpleSize

End Class
End Namespace

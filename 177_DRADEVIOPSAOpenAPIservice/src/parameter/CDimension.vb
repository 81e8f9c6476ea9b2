Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Dimension
''' </summary>
Public Class CDimension

    ''' <summary>
    ''' The horizontal dimension. The unit is 0.1mm
    ''' </summary>
    <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public X As Long

    ''' <summary>
    ''' The vertical dimension. The unit is 0.1mm
    ''' </summary>
    <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public Y As Long
End Class
End Namespace

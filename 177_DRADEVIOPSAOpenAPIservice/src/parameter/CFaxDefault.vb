Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
''' <summary>
''' Fax Defaul info
''' </summary>
Public Class CFaxDefault
    ''' <summary>
    ''' DetailMode
    ''' </summary>
    <XmlElement(ElementName:="SendDetailMode", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public SendDetailMode As CSendDetailModeDefault = New CSendDetailModeDefault

End Class
End Namespace

Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

''' <summary>
''' Current Level
''' </summary>
Public Class CCurrentLevel
    ''' <summary>
    ''' Based on percentage
    ''' </summary>
    <XmlElement(ElementName:="LevelPer", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public LevelPer As Integer

    ''' <summary>
    ''' Current status between empty and full
    ''' </summary>
    <XmlElement(ElementName:="LevelState", Form:=Schema.XmlSchemaForm.Unqualified)> _
    Public LevelState As String
End Class
End Namespace

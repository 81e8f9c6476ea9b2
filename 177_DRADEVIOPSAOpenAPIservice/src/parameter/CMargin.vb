' Holds four Integer margins, Top, Bottom, Left and Right, each written as a same-named element
' and 0 until set.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMargin
        ''' <summary>
        ''' No unit is given or checked in this class.
        ''' </summary>
        <XmlElement(ElementName:="Top", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Top As Integer
        <XmlElement(ElementName:="Bottom", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Bottom As Integer
        <XmlElement(ElementName:="Left", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Left As Integer
        <XmlElement(ElementName:="Right", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Right As Integer
    End Class
End Namespace

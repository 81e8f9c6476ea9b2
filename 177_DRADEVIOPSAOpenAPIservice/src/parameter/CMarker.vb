' Describes a marker by colour, an X/Y resolution and margins. CMarkerResolution and CMargin
' objects are created with each CMarker, so both are written.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CMarker
        <XmlElement(ElementName:="Color", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Color As String
        <XmlElement(ElementName:="Resolution", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Resolution As New CMarkerResolution()
        <XmlElement(ElementName:="Margin", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Margin As New CMargin()
    End Class

    Public Class CMarkerResolution
        ''' <summary>
        ''' X and Y are separate Integers, so different horizontal and vertical values can be held.
        ''' </summary>
        <XmlElement(ElementName:="X", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public X As Integer
        <XmlElement(ElementName:="Y", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Y As Integer
    End Class
End Namespace

' Declares the Adf data classes that XmlSerializer reads and writes: an installed flag with a type
' string, the same pair for the option, a detail record with speed, capacity and size bounds, and
' a status existence flag. Every field maps to an unqualified child element named by its
' ElementName.
Imports System.Xml.Serialization

Namespace parameter
    Public Class CAdf
        <XmlElement(ElementName:="Installed", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Installed As Boolean
        <XmlElement(ElementName:="Type", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
    End Class

    ''' <summary>
    ''' Has the same fields and element names as CAdf, so XML for one fits the other, but they
    ''' remain separate types.
    ''' </summary>
    Public Class CAdfOption
        <XmlElement(ElementName:="Installed", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Installed As Boolean
        <XmlElement(ElementName:="Type", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
    End Class

    ''' <summary>
    ''' MaxSize and MinSize are pre-created CSimpleSize instances, so both elements are written even
    ''' when unset. Nothing here requires MinSize to be below MaxSize.
    ''' </summary>
    Public Class CAdfDetail
        <XmlElement(ElementName:="ProductName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ProductName As String
        <XmlElement(ElementName:="FriendlyName", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FriendlyName As String
        <XmlElement(ElementName:="Type", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
        <XmlElement(ElementName:="Speed", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Speed As Integer
        <XmlElement(ElementName:="MaxSize", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MaxSize As New CSimpleSize
        <XmlElement(ElementName:="MinSize", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MinSize As New CSimpleSize
        <XmlElement(ElementName:="MaxCapacity", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MaxCapacity As Integer
    End Class

    ''' <summary>
    ''' Exist defaults to False when the element is absent from the XML.
    ''' </summary>
    Public Class CAdfStatus
        <XmlElement(ElementName:="Exist", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Exist As Boolean
    End Class

End Namespace

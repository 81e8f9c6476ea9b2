Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Namespace parameter
    ''' <summary>
    ''' LinePerPage is a Long although the stated range is 32 to 128. Nothing here enforces that
    ''' range, and an absent value reads 0. The text fields take the listed literals verbatim,
    ''' including the spaces and parentheses in "Yes(No Plot)". Font is created with the instance,
    ''' so it is not Nothing.
    ''' </summary>
    Public Class CPclSetting
        ''' <summary>Number of line of one page, 32-128 lines</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="LinePerPage", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LinePerPage As Long
        ''' <summary>HP LaserJet 6P / DEFAULT FONT setting. "A4", "WIDE_A4", default: "A4_WIDE_A4"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="WideA4", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public WideA4 As String
        ''' <summary>Information on the default font to be used for the PCL output in the system settings.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Font", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Font As New CFont()
        ''' <summary>CR, LF Mapping, "Wrap, Replace, Omit, Add"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="CrLfMapping", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CrLfMapping As String
        ''' <summary>Default font source, "FontList, Slot1, Slot2"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="FontSource", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FontSource As String
        ''' <summary>Error page printing, "Yes(No Plot)", "Yes(Plot)", "No"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PclErrorPrint", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PclErrorPrint As String
    End Class
    ''' <summary>
    ''' This is a separate type from CPclSetting, with the same fields and element names. An
    ''' instance of one cannot be used where the other is expected without copying each field.
    ''' </summary>
    Public Class CPcｌSetting
        ''' <summary>Number of line of one page, 32-128 lines</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="LinePerPage", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public LinePerPage As Long
        ''' <summary>HP LaserJet 6P / DEFAULT FONT setting. "A4", "WIDE_A4", default: "A4_WIDE_A4"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="WideA4", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public WideA4 As String
        ''' <summary>Information on the default font to be used for the PCL output in the system settings.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Font", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Font As New CFont()
        ''' <summary>CR, LF Mapping, "Wrap, Replace, Omit, Add"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="CrLfMapping", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public CrLfMapping As String
        ''' <summary>Default font source, "FontList, Slot1, Slot2"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="FontSource", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FontSource As String
        ''' <summary>Error page printing, "Yes(No Plot)", "Yes(Plot)", "No"</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PclErrorPrint", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PclErrorPrint As String
    End Class
End Namespace

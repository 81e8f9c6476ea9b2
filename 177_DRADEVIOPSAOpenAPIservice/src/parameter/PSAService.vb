' Describes settings for an original as three XML-serializable classes: a basic mode, its erase
' margins, and the original size. COriginalBasicMode embeds a CXYZoom, a COriginalSize and a
' COriginalErase, each built with the parent, so the whole nested tree exists after New and
' serializes as nested elements. No attribute here sets ElementName, so every element is named
' exactly after its field, and renaming a field changes the XML that is produced or accepted.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Namespace parameter
    ''' <summary>Original basic mode setting</summary>
    Public Class COriginalBasicMode
        ''' <summary>
        ''' Boolean switches such as Entry default to False, so an instance that was never filled in
        ''' reports every switch off.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Entry As Boolean
        ''' <summary>
        ''' Resolution and the other string settings are carried as text with no parsing here. A
        ''' string still Nothing is left out of the XML, unlike Boolean and nested members, which
        ''' always appear.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Resolution As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FileFormat As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PageFormat As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Duplex As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Acs As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AutoExpo As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public MonochromeDensity As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BackgroundDensity As String
        ''' <summary>
        ''' XYZoom already exists after New, so callers can set its members directly without
        ''' allocating it first.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public XYZoom As New CXYZoom()
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OriginalDirection As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BindDirection As String
        ''' <summary>
        ''' Created with the parent; when deserialized XML lacks this element, the freshly built
        ''' default stays in place rather than Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OriginalSize As New COriginalSize()
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AdfPageShot As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BookCopy As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public BookSeparation As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PageShotCover As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public DividedReading As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SpecialOriginMode As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public AdfCardboard As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OriginalImageMode As String
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public TwoUp As Boolean
        ''' <summary>
        ''' OriginalErase is built eagerly like the other nested members, so its margins read as 0
        ''' until set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public OriginalErase As New COriginalErase()
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FullImage As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NegPosReverse As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public NoImageAreaErase As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Stamp As Boolean
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Brightness As String
    End Class

    ''' <summary>Original erase setting</summary>
    Public Class COriginalErase
        ''' <summary>
        ''' Center and the four edge values are plain integers defaulting to 0; nothing here limits
        ''' their range or relates them to the original size.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Center As Integer
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Top As Integer
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Bottom As Integer
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Left As Integer
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Right As Integer
    End Class

    ''' <summary>Original size</summary>
    Public Class COriginalSize
        ''' <summary>
        ''' COriginalSize has the same three members as CPaperSize but is a separate type. With
        ''' Option Strict, one cannot be assigned to the other, and values must be copied field by
        ''' field.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SizeCode As String
        ''' <summary>
        ''' Dimension is built with the size object, so callers can fill in its members directly
        ''' after New.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Dimension As New CDimension()
        ''' <summary>
        ''' FeedDirection is free text; an unset value is Nothing and omitted when serialized.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FeedDirection As String
    End Class
End Namespace

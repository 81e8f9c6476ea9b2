' Describes system-level device data for XML exchange: fax original width flags, paper size,
' memory, installed options, the output option, and NVRAM areas with a typed list of them. COption
' is the hub; it creates its Hdd, Memory, Duplex, Adf, Input and Output members with itself, so
' the nested object graph is complete right after New. CNvramCollection follows the typed
' CollectionBase pattern used elsewhere here, offering the indexer and Add XmlSerializer needs
' plus a shallow Copy and an ordered Equals.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Imports System.Collections.Generic

Namespace parameter
    ''' <summary>
    ''' The three width flags are independent Booleans, each False by default. Nothing here makes
    ''' them exclusive, so several can be True at once.
    ''' </summary>
    Public Class CPaperCapability
        ''' <summary>Original detection flag</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FaxOriginalWidthA4 As Boolean

        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FaxOriginalWidthB4 As Boolean

        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FaxOriginalWidthA3 As Boolean
    End Class

    ''' <summary>Paper size</summary>
    Public Class CPaperSize
        ''' <summary>
        ''' Element names are given explicitly here, but each equals its field name, so the output
        ''' matches the default naming used by COriginalSize.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="SizeCode", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public SizeCode As String
        ''' <summary>
        ''' Dimension exists from construction, so a new CPaperSize serializes a Dimension child
        ''' even before any size is set.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Dimension", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Dimension As New CDimension()
        <System.Xml.Serialization.XmlElement(ElementName:="FeedDirection", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FeedDirection As String
    End Class

    ''' <summary>Memory information</summary>
    Public Class CMemory
        ''' <summary>Installed flag</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Installed", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Installed As Boolean
        ''' <summary>Memory capacity</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Capacity", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Capacity As Long
    End Class

    ''' <summary>Option information</summary>
    Public Class COption
        ''' <summary>
        ''' The nested members are built together with COption. When deserialized XML omits one of
        ''' their elements, that member keeps its freshly built default instead of becoming Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Hdd", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Hdd As New CHdd()
        <System.Xml.Serialization.XmlElement(ElementName:="Memory", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Memory As New CMemory()
        <System.Xml.Serialization.XmlElement(ElementName:="Duplex", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Duplex As New CDuplex()
        <System.Xml.Serialization.XmlElement(ElementName:="Adf", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Adf As New CAdf()
        <System.Xml.Serialization.XmlElement(ElementName:="Input", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Input As New CInput()
        <System.Xml.Serialization.XmlElement(ElementName:="Output", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Output As New COutput()
        ''' <summary>
        ''' Kmrds, ExternalTrackManagementDevice and KeyCounter are plain Booleans, False unless set
        ''' in code or read as true from XML.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Kmrds", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Kmrds As Boolean
        <System.Xml.Serialization.XmlElement(ElementName:="ExternalTrackManagementDevice", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public ExternalTrackManagementDevice As Boolean
        <System.Xml.Serialization.XmlElement(ElementName:="KeyCounter", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public KeyCounter As Boolean
    End Class

    ''' <summary>Output option information</summary>
    Public Class COutput
        <System.Xml.Serialization.XmlElement(ElementName:="Name", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>
        ''' The field is named FunctionInfo while the XML element stays Function; Function is a
        ''' reserved word in Visual Basic, so a field of that exact name would need brackets.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Function", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public FunctionInfo As New CFunction()
    End Class

    ''' <summary>NVRAM information</summary>
    Public Class CNvram
        <System.Xml.Serialization.XmlElement(ElementName:="Name", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>
        ''' Size and Used are separate integers, and nothing here keeps Used at or below Size. A
        ''' consumer wanting the remainder computes Size - Used itself; for example, 1024 and 256
        ''' give 768.
        ''' </summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Size", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Size As Integer
        <System.Xml.Serialization.XmlElement(ElementName:="Used", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Used As Integer
    End Class

    ''' <summary>
    ''' CollectionBase validation throws ArgumentNullException for Nothing on Add, Insert and the
    ''' Item setter, so every stored entry is a real CNvram.
    ''' </summary>
    Public Class CNvramCollection
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        '----------------------------------------
        ' Element access property
        '----------------------------------------
        Default Public Property Item(ByVal index As Integer) As CNvram
            Get
                Dim retVal As CNvram
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list.
                retVal = CType(List(index), CNvram)
                Return retVal
            End Get
            Set(ByVal Value As CNvram)
                List(index) = Value
            End Set
        End Property

        '----------------------------------------
        ' Method Add
        '----------------------------------------
        Public Function Add(ByVal value As CNvram) As Integer
            Dim retVal As Integer
            ' The result is the new entry's zero-based index, equal to Count before the call; for
            ' example, it is 0 on an empty list.
            retVal = List.Add(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method IndexOf
        '----------------------------------------
        Public Function IndexOf(ByVal value As CNvram) As Integer
            Dim retVal As Integer
            ' Gives -1 for an entry that is not in the list.
            retVal = List.IndexOf(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method Insert
        '----------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CNvram)
            ' An index equal to Count appends at the end; entries from the index onward shift up
            ' by one.
            List.Insert(index, value)
        End Sub

        '----------------------------------------
        ' Method Remove
        '----------------------------------------
        Public Sub Remove(ByVal value As CNvram)
            ' CollectionBase throws ArgumentException when the entry is not found, so callers
            ' removing uncertain entries should check Contains first.
            List.Remove(value)
        End Sub

        '----------------------------------------
        ' Method Contains
        '----------------------------------------
        Public Function Contains(ByVal value As CNvram) As Boolean
            Dim retVal As Boolean
            retVal = List.Contains(value)
            Return retVal
        End Function

        '----------------------------------------
        ' collection copy
        '----------------------------------------
        Public Function Copy() As CNvramCollection
            Dim retVal As New CNvramCollection()
            Dim fol As Integer
            For fol = 0 To Me.Count - 1 Step 1
                ' The copy shares CNvram objects with the original, so changing Used through one
                ' list is visible through the other.
                retVal.Add(Me(fol))
            Next
            Return retVal
        End Function

        '----------------------------------------
        ' equals
        '----------------------------------------
        Public Function Equals(ByVal objInfo As CNvramCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' A count mismatch returns False before any element is compared; two empty lists fall
            ' through and compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim fol As Integer

            For fol = 0 To Me.Count - 1 Step 1
                ' Entries are matched by position using each CNvram's Equals, so the same areas
                ' listed in a different order make the lists unequal.
                If (objInfo(fol).Equals(Me(fol)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace

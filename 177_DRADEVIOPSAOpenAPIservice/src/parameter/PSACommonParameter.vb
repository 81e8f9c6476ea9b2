' Describes NetWare printers and a typed list of them for XML exchange. CNPrinterCollection keeps
' entries in CollectionBase's untyped inner list and exposes CNPrinter-typed access. Its integer
' indexer and single-argument Add give it the shape XmlSerializer requires of collection types.
' Copy gives a new list that shares the same printer objects, and Equals compares two lists
' position by position.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System

Namespace parameter
    ''' <summary>
    ''' Index, Name and Number map to elements of the same names. An unset Name stays Nothing and is
    ''' left out of the XML, while the integers default to 0 and are always written.
    ''' </summary>
    Public Class CNPrinter
        ''' <summary>Printer Index</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Index", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        ''' <summary>Printer Name</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Name", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>Printer Number</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Number", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Number As Integer
    End Class

    ''' <summary>
    ''' Values pass through CollectionBase.List, whose validation throws ArgumentNullException for
    ''' Nothing on Add, Insert and the Item setter, so the list never stores a null entry.
    ''' </summary>
    Public Class CNPrinterCollection
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        '----------------------------------------
        ' Element access property
        '----------------------------------------
        Default Public Property Item(ByVal index As Integer) As CNPrinter
            Get
                Dim retVal As CNPrinter
                ' An index outside 0 to Count - 1 throws ArgumentOutOfRangeException from the
                ' inner list rather than returning Nothing.
                retVal = CType(List(index), CNPrinter)
                Return retVal
            End Get
            Set(ByVal Value As CNPrinter)
                List(index) = Value
            End Set
        End Property

        '----------------------------------------
        ' Method Add
        '----------------------------------------
        Public Function Add(ByVal value As CNPrinter) As Integer
            Dim retVal As Integer
            ' List.Add returns the zero-based position of the new entry, for example 0 for the
            ' first printer added and 1 for the second.
            retVal = List.Add(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method IndexOf
        '----------------------------------------
        Public Function IndexOf(ByVal value As CNPrinter) As Integer
            Dim retVal As Integer
            ' Gives -1 when the printer is not in the list.
            retVal = List.IndexOf(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method Insert
        '----------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CNPrinter)
            List.Insert(index, value)
        End Sub

        '----------------------------------------
        ' Method Remove
        '----------------------------------------
        Public Sub Remove(ByVal value As CNPrinter)
            List.Remove(value)
        End Sub

        '----------------------------------------
        ' Method Contains
        '----------------------------------------
        Public Function Contains(ByVal value As CNPrinter) As Boolean
            Dim retVal As Boolean
            retVal = List.Contains(value)
            Return retVal
        End Function

        '----------------------------------------
        ' collection copy
        '----------------------------------------
        Public Function Copy() As CNPrinterCollection
            Dim retVal As New CNPrinterCollection()
            Dim fol As Integer
            ' With Count 0 the bounds are 0 To -1, so the loop runs no times and an empty
            ' collection is returned.
            For fol = 0 To Me.Count - 1 Step 1
                ' The same CNPrinter objects are added, not clones, so editing a printer reached
                ' through the copy also changes it in the original.
                retVal.Add(Me(fol))
            Next
            Return retVal
        End Function

        '----------------------------------------
        ' equals
        '----------------------------------------
        Public Function Equals(ByVal objInfo As CNPrinterCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Differing counts end the comparison early; for example, 3 entries against 2 returns
            ' False without looking at any element.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim fol As Integer

            For fol = 0 To Me.Count - 1 Step 1
                ' Position i is only checked against position i, so the same printers in a
                ' different order compare unequal. The outcome per element depends on how
                ' CNPrinter defines Equals.
                If (objInfo(fol).Equals(Me(fol)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace

' Defines device description shapes for XML: a PDL entry with type and version strings, a typed
' list of such entries, and a notification record with a mail address and three event flags.
' CPdlInfoCollection stores entries in CollectionBase's inner list behind CPdlInfo-typed access,
' the integer indexer plus single-argument Add that XmlSerializer needs to read and write it. Copy
' returns a new list sharing the same entries, and Equals compares two lists in order.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Imports System.Collections.Generic

Namespace parameter
    ''' <summary>
    ''' Both fields are strings passed through as received; nothing here checks their format. An
    ''' unset field is Nothing and is omitted when serialized.
    ''' </summary>
    Public Class CPdlInfo
        ''' <summary>PDL type</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="PdlType", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PdlType As String
        ''' <summary>PDL version</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Version", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Version As String
    End Class
    ''' <summary>
    ''' Null entries cannot be stored, because CollectionBase validates every value added, inserted
    ''' or set through List and throws ArgumentNullException for Nothing.
    ''' </summary>
    Public Class CPdlInfoCollection
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        '----------------------------------------
        ' Element access property
        '----------------------------------------
        Default Public Property Item(ByVal index As Integer) As CPdlInfo
            Get
                Dim retVal As CPdlInfo
                ' The cast matches what the typed Add, Insert and setter store; an index outside 0
                ' to Count - 1 throws ArgumentOutOfRangeException.
                retVal = CType(List(index), CPdlInfo)
                Return retVal
            End Get
            Set(ByVal Value As CPdlInfo)
                List(index) = Value
            End Set
        End Property

        '----------------------------------------
        ' Method Add
        '----------------------------------------
        Public Function Add(ByVal value As CPdlInfo) As Integer
            Dim retVal As Integer
            ' The returned index equals Count before the call; for example, adding to a list of
            ' two entries returns 2.
            retVal = List.Add(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method IndexOf
        '----------------------------------------
        Public Function IndexOf(ByVal value As CPdlInfo) As Integer
            Dim retVal As Integer
            retVal = List.IndexOf(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method Insert
        '----------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As CPdlInfo)
            ' The index may equal Count to append at the end. Later entries shift up by one, and
            ' an index below 0 or above Count throws ArgumentOutOfRangeException.
            List.Insert(index, value)
        End Sub

        '----------------------------------------
        ' Method Remove
        '----------------------------------------
        Public Sub Remove(ByVal value As CPdlInfo)
            ' Removing an entry that is not present throws ArgumentException from CollectionBase
            ' instead of being ignored.
            List.Remove(value)
        End Sub

        '----------------------------------------
        ' Method Contains
        '----------------------------------------
        Public Function Contains(ByVal value As CPdlInfo) As Boolean
            Dim retVal As Boolean
            retVal = List.Contains(value)
            Return retVal
        End Function

        '----------------------------------------
        ' collection copy
        '----------------------------------------
        Public Function Copy() As CPdlInfoCollection
            Dim retVal As New CPdlInfoCollection()
            Dim fol As Integer
            For fol = 0 To Me.Count - 1 Step 1
                ' The copy holds the same CPdlInfo references, so changing an entry's Version
                ' through either list is seen through both.
                retVal.Add(Me(fol))
            Next
            Return retVal
        End Function

        '----------------------------------------
        ' equals
        '----------------------------------------
        Public Function Equals(ByVal objInfo As CPdlInfoCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' A length mismatch returns False at once; two empty lists pass this check and, with
            ' no loop iterations, compare equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim fol As Integer

            For fol = 0 To Me.Count - 1 Step 1
                ' This is an overload taking the typed collection, not an override of
                ' Object.Equals. A call made through an Object-typed reference therefore does not
                ' reach this ordered comparison.
                If (objInfo(fol).Equals(Me(fol)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
    ''' <summary>
    ''' No ElementName is given, so each element takes its field name. The three Boolean flags
    ''' default to False and are always written as true or false, while a UserMailAddress left as
    ''' Nothing is omitted.
    ''' </summary>
    Public Class CNotification
        '----------------------------------------
        ' Public Members
        '----------------------------------------
        ''' <summary>Notification send setting of the user. </summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public UserMailAddress As String
        ''' <summary>'print completed' notice flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public PrintDone As Boolean
        ''' <summary>'pause' notice flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Pause As Boolean
        ''' <summary>'send'notice flag. (true:active, false:deactive)</summary>
        <System.Xml.Serialization.XmlElement(Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Send As Boolean
    End Class


End Namespace

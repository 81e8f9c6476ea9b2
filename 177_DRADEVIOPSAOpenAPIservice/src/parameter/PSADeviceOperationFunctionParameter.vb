' Describes operation items for XML exchange, each with an index, a type string and an enabled
' flag, plus a typed list of them. COperationCollection keeps items in CollectionBase's inner list
' and exposes COperation-typed access, giving XmlSerializer the integer indexer and Add it relies
' on. Copy makes a new list holding the same item objects, and Equals checks two lists entry by
' entry in order.
Option Explicit On
Option Strict On

Imports DRADEVIO.PSA.OpenAPI.service.parameter.base
Imports System
Imports System.Collections.Generic

Namespace parameter
    ''' <summary>
    ''' Type is plain text, and nothing in this class restricts it to the kinds noted below. Index
    ''' is an ordinary field, not derived from or kept in step with the item's position in
    ''' COperationCollection.
    ''' </summary>
    Public Class COperation
        ''' <summary>Operation item index.</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Index", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer
        ''' <summary>Operation item type</summary>
        ' Copy
        ' Box
        ' Fax
        ' Address book
        ' User function
        ' Group(one touch)
        ' Scan
        ' Print
        <System.Xml.Serialization.XmlElement(ElementName:="Type", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String
        ''' <summary>Operation function enable status</summary>
        <System.Xml.Serialization.XmlElement(ElementName:="Enable", Form:=Xml.Schema.XmlSchemaForm.Unqualified)> _
        Public Enable As Boolean
    End Class

    ''' <summary>
    ''' CollectionBase validation rejects Nothing on Add, Insert and the Item setter with
    ''' ArgumentNullException, so every stored entry is a COperation instance.
    ''' </summary>
    Public Class COperationCollection
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

        '----------------------------------------
        ' Element access property
        '----------------------------------------
        Default Public Property Item(ByVal index As Integer) As COperation
            Get
                Dim retVal As COperation
                ' An out-of-range index throws ArgumentOutOfRangeException instead of returning
                ' Nothing.
                retVal = CType(List(index), COperation)
                Return retVal
            End Get
            Set(ByVal Value As COperation)
                List(index) = Value
            End Set
        End Property

        '----------------------------------------
        ' Method Add
        '----------------------------------------
        Public Function Add(ByVal value As COperation) As Integer
            Dim retVal As Integer
            ' Returns the zero-based slot of the new item, which is the Count before adding.
            retVal = List.Add(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method IndexOf
        '----------------------------------------
        Public Function IndexOf(ByVal value As COperation) As Integer
            Dim retVal As Integer
            ' Returns -1 when the item is absent.
            retVal = List.IndexOf(value)
            Return retVal
        End Function

        '----------------------------------------
        ' Method Insert
        '----------------------------------------
        Public Sub Insert(ByVal index As Integer, ByVal value As COperation)
            ' Entries at and after the index move up by one; for example, Insert(0, x) on [a, b]
            ' gives [x, a, b].
            List.Insert(index, value)
        End Sub

        '----------------------------------------
        ' Method Remove
        '----------------------------------------
        Public Sub Remove(ByVal value As COperation)
            ' An item not in the list makes CollectionBase throw ArgumentException.
            List.Remove(value)
        End Sub

        '----------------------------------------
        ' Method Contains
        '----------------------------------------
        Public Function Contains(ByVal value As COperation) As Boolean
            Dim retVal As Boolean
            retVal = List.Contains(value)
            Return retVal
        End Function

        '----------------------------------------
        ' collection copy
        '----------------------------------------
        Public Function Copy() As COperationCollection
            Dim retVal As New COperationCollection()
            Dim fol As Integer
            For fol = 0 To Me.Count - 1 Step 1
                ' Only references are copied, so toggling Enable on an item through the copy also
                ' changes the original list's item.
                retVal.Add(Me(fol))
            Next
            Return retVal
        End Function

        '----------------------------------------
        ' equals
        '----------------------------------------
        Public Function Equals(ByVal objInfo As COperationCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different length are unequal without any element being compared.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            Dim fol As Integer

            For fol = 0 To Me.Count - 1 Step 1
                ' Comparison is positional: [a, b] against [b, a] fails at index 0 even though
                ' both hold the same items.
                If (objInfo(fol).Equals(Me(fol)) = False) Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class

End Namespace

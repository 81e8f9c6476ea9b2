' Describes keys as serializable records and keeps them in CKeyCollection, a CollectionBase
' wrapper with typed members, a shallow Copy and an order-sensitive Equals.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter

    Public Class CKey
        <XmlElement(ElementName:="Index", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Index As Integer

        <XmlElement(ElementName:="Type", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Type As String

        ''' <summary>
        ''' Length is held as text, not as a number, so no numeric conversion happens on reading.
        ''' </summary>
        <XmlElement(ElementName:="Length", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Length As String

        ''' <summary>
        ''' The field is KeyString but the XML element is String, so XML must use String.
        ''' </summary>
        <XmlElement(ElementName:="String", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public KeyString As String
    End Class

    Public Class CKeyCollection
        Inherits CollectionBase
        ''' <summary>
        ''' XmlSerializer uses this Integer indexer and the typed Add to read and write CKey items.
        ''' Out-of-range indexes throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CKey
            Get
                Return CType(List(index), CKey)
            End Get
            Set(ByVal Value As CKey)
                ' CollectionBase validation rejects Nothing with ArgumentNullException here and in
                ' Add and Insert.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CKey) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CKey) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CKey)
            List.Insert(index, value)
        End Sub
        'Remove(System.Object)	Removes the first occurrence of a specific object from the list. 
        Public Shadows Sub Remove(ByVal value As CKey)
            ' Throws ArgumentException if the key is absent.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CKey) As Boolean
            Return (List.Contains(value))
        End Function
        '//===================
        '//  Copy a CKeyCollection list
        '//  Input : -
        '//  Output : CKeyCollection object value 
        '//===================
        Public Function Copy() As CKeyCollection
            ' The result is a new list over the same CKey objects, not copies of them.
            Dim objList As New CKeyCollection()
            For i As Integer = 0 To Count - 1 Step 1
                objList.Add(Me(i))
            Next
            Return objList
        End Function

        '//===================
        '//Check a CKeyCollection list
        '//Input : object info 
        '//Output : true if the item about object info equals this List
        '//===================
        Public Function Equals(ByVal objInfo As CKeyCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Different counts mean unequal; two lists that are both empty are equal.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Comparison is per position using CKey's Equals, so order counts.
                If (Not objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class
End Namespace

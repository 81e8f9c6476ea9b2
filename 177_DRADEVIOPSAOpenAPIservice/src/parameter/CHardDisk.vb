' Describes disks as XML-serializable records and keeps them in CHardDiskCollection, a
' CollectionBase wrapper. Its typed members, shallow Copy and positional Equals all work over the
' same inner list in order.
Imports System.Xml
Imports System.Xml.Serialization

Namespace parameter
    Public Class CHardDisk  'version 3.4.1
        <XmlElement(ElementName:="Name", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Name As String
        ''' <summary>
        ''' Size and Used are Long, so values above the Integer maximum of 2,147,483,647 still fit.
        ''' </summary>
        <XmlElement(ElementName:="Size", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Size As Long
        <XmlElement(ElementName:="Used", Form:=Schema.XmlSchemaForm.Unqualified)> _
        Public Used As Long
    End Class

    Public Class CHardDiskCollection  '4.0.0.6
        Inherits CollectionBase
        ''' <summary>
        ''' The typed Integer indexer and the one-argument Add let XmlSerializer treat this class as
        ''' a list of CHardDisk. Indexes outside 0 to Count-1 throw ArgumentOutOfRangeException.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CHardDisk
            Get
                Return CType(List(index), CHardDisk)
            End Get
            Set(ByVal Value As CHardDisk)
                ' CollectionBase validation runs here and in Add and Insert, and it throws
                ' ArgumentNullException for Nothing.
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As CHardDisk) As Integer
            Return (List.Add(value))
        End Function
        Public Function IndexOf(ByVal value As CHardDisk) As Integer
            Return (List.IndexOf(value))
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As CHardDisk)
            List.Insert(index, value)
        End Sub
        'Remove(System.Object)	Removes the first occurrence of a specific object from the list. 
        Public Shadows Sub Remove(ByVal value As CHardDisk)
            ' Throws ArgumentException when the disk is not in the list.
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As CHardDisk) As Boolean
            Return (List.Contains(value))
        End Function
        '//===================
        '//  Copy a CHardDiskCollection list
        '//  Input : -
        '//  Output : CHardDiskCollection object value 
        '//===================
        Public Function Copy() As CHardDiskCollection
            ' Shallow copy: the new list holds the same CHardDisk objects, so editing a disk shows
            ' in both lists.
            Dim objList As New CHardDiskCollection()
            For i As Integer = 0 To Count - 1 Step 1
                objList.Add(Me(i))
            Next
            Return objList
        End Function

        '//===================
        '//Check a CHardDiskCollection list
        '//Input : object info 
        '//Output : true if the item about object info equals this List
        '//===================
        Public Function Equals(ByVal objInfo As CHardDiskCollection) As Boolean
            If (objInfo Is Nothing) Then
                Return False
            End If
            ' Lists of different length are unequal. Two empty lists skip the loop and reach
            ' Return True.
            If (objInfo.Count <> Me.Count) Then
                Return False
            End If
            For i As Integer = 0 To Count - 1 Step 1
                ' Items are compared by position with their Equals, so the same disks in another
                ' order give False.
                If (Not objInfo(i).Equals(Me(i))) Then
                    Return False
                End If
            Next
            Return True
        End Function


    End Class

End Namespace

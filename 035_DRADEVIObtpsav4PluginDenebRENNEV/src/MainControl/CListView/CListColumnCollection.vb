' Keeps CListColumn objects in order in a typed list built on CollectionBase. Add, Insert, Remove,
' IndexOf and Contains pass straight to the inner list. Copy makes a shallow copy, and Equals
' compares two collections position by position.
Namespace MainControl.CListView
    Public Class CListColumnCollection
        Inherits CollectionBase

#Region "Properties"
        Default Public Property Item(ByVal index As Integer) As CListColumn
            Get
                ' Casts the entry to CListColumn; an index outside 0 to Count-1 throws
                ' ArgumentOutOfRangeException.
                Return CType(List(index), CListColumn)
            End Get
            Set(ByVal Value As CListColumn)
                List(index) = Value
            End Set
        End Property
#End Region

#Region "Methods"
        Public Function Add(ByVal value As CListColumn) As Integer
            ' Returns the position where the column was stored.
            Return (List.Add(value))
        End Function

        Public Function IndexOf(ByVal value As CListColumn) As Integer
            Return (List.IndexOf(value))
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CListColumn)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CListColumn)
            ' CollectionBase throws ArgumentException when the column is not in the list.
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CListColumn) As Boolean
            Return (List.Contains(value))
        End Function

        Public Function Copy() As CListColumnCollection
            ' Shallow: the new collection holds the same CListColumn objects, so a change to a
            ' column through one collection shows in the other. Each item's Copy gives independent
            ' columns.
            Dim objCopy As New CListColumnCollection
            For intLoop As Integer = 0 To Me.Count - 1
                objCopy.Add(Me.Item(intLoop))
            Next
            Return objCopy
        End Function

        Public Function Equals(ByVal objInfo As CListColumnCollection) As Boolean
            ' Order matters, so the same columns in another order compare unequal. Each pair is
            ' compared with CListColumn.Equals, so matching ColumnHeader instances are also
            ' required.
            If objInfo Is Nothing Then Return False
            If CBool(objInfo.Count <> Count) Then Return False
            For intLoop As Integer = 0 To Me.Count - 1
                If CBool(objInfo.Item(intLoop).Equals(Me.Item(intLoop))) = False Then Return False
            Next intLoop
            Return True

        End Function

        Public Sub Move(ByVal intSelect As Integer, ByVal intTarget As Integer)
        End Sub
#End Region

    End Class
End Namespace

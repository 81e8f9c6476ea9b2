' A typed wrapper over CollectionBase that holds CListColumn items in order. It adds a shallow
' Copy and an element-wise Equals for comparing column layouts.
Namespace MainControl.CListView
    Public Class CListColumnCollection
        Inherits CollectionBase
        Public Sub New()
            MyBase.New()
        End Sub
        ''' <summary>
        ''' Casts on read. An index outside 0 to Count-1 throws ArgumentOutOfRangeException from the
        ''' underlying list.
        ''' </summary>
        Default Public Property Item(ByVal index As Integer) As CListColumn
            Get
                Return CType(List.Item(index), CListColumn)
            End Get
            Set(ByVal value As CListColumn)
                List.Item(index) = value
            End Set
        End Property
        Public Function Add(ByVal value As CListColumn) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CListColumn) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CListColumn)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CListColumn)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CListColumn) As Boolean
            Return List.Contains(value)
        End Function

        ''' <summary>
        ''' Shallow: the new collection holds the same CListColumn instances, so a change to a
        ''' column through one collection is visible in the other.
        ''' </summary>
        Public Function Copy() As CListColumnCollection
            Dim result As CListColumnCollection

            result = New CListColumnCollection
            For cCnt As Integer = 0 To Me.Count - 1
                result.Add(Me.Item(cCnt))
            Next
            Return result
        End Function

        ''' <summary>
        ''' Nothing or a different count gives False. Otherwise items are compared position by
        ''' position with CListColumn.Equals, so the same columns in another order are unequal.
        ''' </summary>
        Public Function Equals(ByVal objInfo As CListColumnCollection) As Boolean
            If objInfo Is Nothing Then Return False
            If objInfo.Count <> Me.Count Then Return False
            For i As Integer = 0 To Me.Count - 1
                If Not objInfo(i).Equals(Me(i)) Then Return False
            Next
            Return True
        End Function


        Public Sub Move(ByVal intSelect As Integer, ByVal intTarget As Integer)

        End Sub

    End Class

End Namespace

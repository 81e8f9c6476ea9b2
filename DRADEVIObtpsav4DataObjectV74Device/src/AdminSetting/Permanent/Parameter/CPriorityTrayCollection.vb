' Provides a typed list of CPriorityTray entries over CollectionBase; each member forwards to the
' inner List and casts on read. Copy fills a new collection with each entry's own Copy, and Equals
' compares two collections entry by entry in order.
Namespace AdminSetting.Permanent.Parameter

    Public Class CPriorityTrayCollection
        Inherits CollectionBase

#Region "Methods"

        Public Default Property Item(ByVal index As Integer) As CPriorityTray
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CPriorityTray)
            End Get
            Set(ByVal Value As CPriorityTray)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CPriorityTray) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CPriorityTray) As Integer

            ' Matches through Object.Equals(Object), not through the typed CPriorityTray.Equals
            ' that compares Index and TrayID; Remove and Contains match the same way.
            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CPriorityTray)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CPriorityTray)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CPriorityTray) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CPriorityTrayCollection
            Dim objCopy As New CPriorityTrayCollection

            For i As Integer = 0 To Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return (objCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CPriorityTrayCollection) As Boolean

            ' Nothing returns False, and a count mismatch returns False before any entry is
            ' compared; two empty collections are equal.
            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' Position matters: trays A then B and trays B then A compare unequal.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function


#End Region

    End Class

End Namespace

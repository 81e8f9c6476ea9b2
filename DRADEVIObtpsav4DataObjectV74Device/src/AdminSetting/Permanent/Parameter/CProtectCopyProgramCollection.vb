' Keeps a list of CProtectCopyProgram entries on top of CollectionBase, with each typed member
' casting to or forwarding to the inner List. Copy and Equals go through the entries one at a
' time, using each entry's own Copy and Equals. So the list's deep copy and its value comparison
' depend on that entry type.
Namespace AdminSetting.Permanent.Parameter

    Public Class CProtectCopyProgramCollection
        Inherits CollectionBase

#Region "Methods"

        Public Default Property Item(ByVal index As Integer) As CProtectCopyProgram
            Get
                ' An index outside 0 to Count - 1 makes the inner list throw
                ' ArgumentOutOfRangeException.
                Return CType(List.Item(index), CProtectCopyProgram)
            End Get
            Set(ByVal Value As CProtectCopyProgram)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CProtectCopyProgram) As Integer

            ' Returns the position where the entry was stored. That position equals Count before
            ' the call.
            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CProtectCopyProgram) As Integer

            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CProtectCopyProgram)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CProtectCopyProgram)

            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CProtectCopyProgram) As Boolean

            Return (List.Contains(value))

        End Function

        ''' <summary>
        ''' Each entry is replaced by its own Copy, so editing an entry in the result leaves this
        ''' list unchanged. An empty list gives an empty copy.
        ''' </summary>
        Public Function Copy() As CProtectCopyProgramCollection
            Dim objCopy As New CProtectCopyProgramCollection

            For i As Integer = 0 To Count - 1
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return (objCopy)
        End Function

        ''' <summary>
        ''' Two lists are equal only if they hold the same number of entries and these match
        ''' pairwise in the same order. A list holding A, B is not equal to one holding B, A.
        ''' Passing Nothing gives False.
        ''' </summary>
        Public Overloads Function Equals(ByVal objInfo As CProtectCopyProgramCollection) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function


#End Region

    End Class

End Namespace

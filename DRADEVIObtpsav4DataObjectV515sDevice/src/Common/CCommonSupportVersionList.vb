' Stores CCommonVersion entries in insertion order, with CollectionBase's inner List doing the
' storage and the index checks. Copy rebuilds the list from each entry's own Copy, and Equals
' walks two lists side by side, so entry order counts in the comparison.
Namespace Common
    Public Class CCommonSupportVersionList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CCommonVersion
            Get
                Return CType(List.Item(index), CCommonVersion)
            End Get
            Set(ByVal Value As CCommonVersion)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CCommonVersion) As Integer
            Add = List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CCommonVersion) As Integer
            IndexOf = List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CCommonVersion)
            List.Insert(index, value)
        End Sub

        ''' <summary>
        ''' Only the first matching entry is removed; CollectionBase raises ArgumentException when
        ''' the value is not in the list at all.
        ''' </summary>
        Public Sub Remove(ByVal value As CCommonVersion)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CCommonVersion) As Boolean
            Contains = List.Contains(value)
        End Function

        ''' <summary>
        ''' Entries are added in index order, so the copy keeps the same positions; an empty list
        ''' yields an empty copy.
        ''' </summary>
        Public Function Copy() As CCommonSupportVersionList
            Dim instance As New CCommonSupportVersionList
            For i As Integer = 0 To Count - 1
                Call instance.Add(Item(i).Copy)
            Next
            Copy = instance
        End Function

        '**************************************************
        ' 機能　：オブジェクト内容比較
        ' 変数説明
        '   objInfo：比較対象オブジェクト
        '**************************************************
        Public Shadows Function Equals(ByVal objInfo As CCommonSupportVersionList) As Boolean
            If objInfo Is Nothing Then
                Return False
            ElseIf objInfo.Count <> Count Then
                Return False
            Else
                For i As Integer = 0 To Count - 1
                    ' Counts already match here, and entry i of the other list judges entry i of
                    ' this one, so [A, B] against [B, A] returns False unless those pairs compare
                    ' equal; two empty lists give True.
                    If objInfo.Item(i).Equals(Item(i)) = False Then
                        Return False
                    End If
                Next
            End If
            Return True
        End Function
    End Class
End Namespace

' Keeps an ordered, typed list of CGroupAffiliationApp entries on top of CollectionBase, whose
' inner List stores items as Object, so the indexer casts each one back with CType. Copy and
' Equals both work position by position. Copy rebuilds the list from each entry's own Copy, and
' Equals requires the same count and pairwise-equal entries at each index.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Parameter

Namespace AdminSetting.Permanent
    Public Class CGroupAffiliationAppList
        Inherits CollectionBase

        Default Public Property Item(ByVal index As Integer) As CGroupAffiliationApp
            Get
                ' An index outside 0 to Count - 1 raises ArgumentOutOfRangeException from the
                ' inner list.
                Return CType(List.Item(index), CGroupAffiliationApp)
            End Get
            Set(ByVal Value As CGroupAffiliationApp)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CGroupAffiliationApp) As Integer
            Return List.Add(value)
        End Function

        Public Function IndexOf(ByVal value As CGroupAffiliationApp) As Integer
            Return List.IndexOf(value)
        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CGroupAffiliationApp)
            List.Insert(index, value)
        End Sub

        Public Sub Remove(ByVal value As CGroupAffiliationApp)
            List.Remove(value)
        End Sub

        Public Function Contains(ByVal value As CGroupAffiliationApp) As Boolean
            Return List.Contains(value)
        End Function

        Public Function Copy() As CGroupAffiliationAppList
            Dim objAns As New CGroupAffiliationAppList
            For Me_i As Integer = 0 To Me.Count - 1
                ' Each entry is copied through its own Copy, so the new list keeps the same order
                ' but shares no entries with this one.
                objAns.Add(Me.Item(Me_i).Copy())
            Next
            Return objAns
        End Function

        Public Function Equals(ByVal objInfo As CGroupAffiliationAppList) As Boolean
            If objInfo Is Nothing Then
                Return False
            End If
            ' Differing counts end the check early, so the loop below runs only when both lists
            ' have the same length.
            If objInfo.Count <> Me.Count Then
                Return False
            End If
            For Me_i As Integer = 0 To Me.Count - 1
                ' Order matters: the same entries in a different order compare as unequal.
                If objInfo.Item(Me_i).Equals(Me.Item(Me_i)) = False Then
                    Return False
                End If
            Next
            Return True
        End Function

    End Class
End Namespace

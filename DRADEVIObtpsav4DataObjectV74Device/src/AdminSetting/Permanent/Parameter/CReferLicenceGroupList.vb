' Keeps a typed CollectionBase list of CReferLicenceGroup records. Copy makes a deep copy, Equals
' compares entries in order, and GetItemByIndex finds an entry by its ReferGroupNo.
Namespace AdminSetting.Permanent.Parameter

    Public Class CReferLicenceGroupList
        Inherits CollectionBase

#Region "Methods"

        Public Default Property Item(ByVal index As Integer) As CReferLicenceGroup
            Get
                Return CType(List.Item(index), CReferLicenceGroup)
            End Get
            Set(ByVal Value As CReferLicenceGroup)
                List.Item(index) = Value
            End Set
        End Property

        Public Function Add(ByVal value As CReferLicenceGroup) As Integer

            Return (List.Add(value))

        End Function

        Public Function IndexOf(ByVal value As CReferLicenceGroup) As Integer

            ' The inner list matches with Object.Equals, which CReferLicenceGroup leaves as
            ' reference identity. So only the same instance is found, and a value-equal Copy
            ' returns -1. Contains and Remove match the same way.
            Return (List.IndexOf(value))

        End Function

        Public Sub Insert(ByVal index As Integer, ByVal value As CReferLicenceGroup)

            List.Insert(index, value)

        End Sub

        Public Sub Remove(ByVal value As CReferLicenceGroup)

            ' CollectionBase throws ArgumentException when value is not in the list. One example
            ' is passing a Copy of an entry instead of the entry itself.
            List.Remove(value)

        End Sub

        Public Function Contains(ByVal value As CReferLicenceGroup) As Boolean

            Return (List.Contains(value))

        End Function

        Public Function Copy() As CReferLicenceGroupList
            Dim objCopy As New CReferLicenceGroupList

            For i As Integer = 0 To Count - 1
                ' Each group is duplicated through CReferLicenceGroup.Copy, so the two lists share
                ' no records.
                objCopy.Add(Me.Item(i).Copy)
            Next

            Return (objCopy)
        End Function

        Public Overloads Function Equals(ByVal objInfo As CReferLicenceGroupList) As Boolean

            If objInfo Is Nothing Then Return False

            If objInfo.Count <> Count Then Return False
            For i As Integer = 0 To Count - 1
                ' Each pair is compared through the group's own Equals, so the order of entries
                ' counts.
                If Not objInfo.Item(i).Equals(Item(i)) Then Return False
            Next
            Return True
        End Function


        ''' <summary>
        ''' _Index is matched against each entry's ReferGroupNo, not used as a position. The scan
        ''' returns the first match, so if two entries are numbered "3" the earlier one wins. It
        ''' returns Nothing when nothing matches or the list is empty.
        ''' </summary>
        Public Function GetItemByIndex(ByVal _Index As String) As CReferLicenceGroup
            For i As Integer = 0 To Count - 1
                If Item(i).ReferGroupNo = _Index Then
                    Return Item(i)
                End If
            Next
            Return Nothing
        End Function

#End Region

    End Class

End Namespace

' Static helpers for the prefix/suffix page. The four state checks return the prefix and suffix
' collections' own IsEdited and IsError flags unchanged. The column builder and the reset give the
' page its list layout, and the reset goes through CSubjectContent's shared routine.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter

Namespace Utility
    ''' <summary>
    ''' The state and the list columns of the scan destinations' prefixes and suffixes.
    ''' </summary>
    Public Class CPrefixSuffix

        ''' <summary>
        ''' Prefixes and suffixes live in separate collections, so the page asks each one on its own
        ''' for its state.
        ''' </summary>
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
            Return objPrefixSettingCollection.IsEdited
        End Function

        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As CPrefixSettingCollection) As Boolean
            Return objPrefixSettingCollection.IsError
        End Function

        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsEdited
        End Function

        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsError
        End Function

        ''' <summary>The list's columns again, as the page shows them (the list is cleared, rows too).</summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            ' Reuses the reset written for the subject/content list instead of having its own.
            CSubjectContent.ResetListColumns(objListColumnCollection, lstView)
        End Sub

        ''' <summary>The list's columns: status, number, prefix and suffix.</summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                ' Column ids 0 to 3 fix the order of a row's cells. The number column is centred
                ' in 40 pixels, unlike the right-aligned numbers of the IC-card server list.
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

    End Class
End Namespace

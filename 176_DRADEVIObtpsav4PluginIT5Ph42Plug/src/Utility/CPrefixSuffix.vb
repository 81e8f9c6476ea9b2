' Answers the tree's edited and error questions for the prefix list and the suffix list
' separately, each by asking its own collection. It also builds and resets the four-column list
' that shows both, using the subject content list's reset.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace Utility
    ''' <summary>
    ''' The prefix and suffix lists' tree state (each list's own edit and error state) and their list columns.
    ''' </summary>
    Public Class CPrefixSuffix

        ''' <summary>
        ''' Passing Nothing throws instead of returning False, and the same holds for the other
        ''' three checks.
        ''' </summary>
        Public Shared Function IsPrefixEdited(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            Return objSetting.IsEdited()
        End Function

        Public Shared Function IsPrefixError(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            Return objSetting.IsError()
        End Function

        Public Shared Function IsSuffixEdited(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            Return objSetting.IsEdited()
        End Function

        Public Shared Function IsSuffixError(ByVal objSetting As DataObjectV613.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            Return objSetting.IsError()
        End Function

        ''' <summary>The list's columns again, as the page shows them (the list is cleared, rows too).</summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            ' Hands the same collection and view to the subject content list's reset, so a change
            ' to that reset changes this list too.
            CSubjectContent.ResetListColumns(objListColumnCollection, lstView)
        End Sub

        ''' <summary>
        ''' Returns a new collection on each call: status at 65, a centred number column at 40, then
        ''' prefix and suffix at 100 each, numbered 0 to 3 in display order.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

    End Class
End Namespace

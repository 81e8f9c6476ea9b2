Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace Utility
    ''' <summary>
    ''' The list columns of the finger-vein authentication unit's load steps.
    ''' </summary>
    Public Class CFingerVein

        ''' <summary>The list's columns: the load step and its status.</summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumns As New CListView.CListColumnCollection
            objListColumns.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Step", "", ""), 100, HorizontalAlignment.Left, True))
            objListColumns.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_Status", "", ""), 100, HorizontalAlignment.Left, True))
            Return objListColumns
        End Function

    End Class
End Namespace

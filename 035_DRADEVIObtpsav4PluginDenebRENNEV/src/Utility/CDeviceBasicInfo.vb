' Builds two-column layouts for three device information list views: basic items, last access per
' function, and device status. Each layout pairs a name column at subitem 0 with a value column at
' subitem 1. ResetListColumns replaces a ListView's columns with whichever layout it is given.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Namespace Utility
    Public Class CDeviceBasicInfo
        ''' <summary>
        ''' Shared by all three layouts so their name columns have the same width; CDeviceSystemInfo
        ''' uses its own, wider value.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 100

        ''' <summary>
        ''' In each of the three layouts the value column uses -2 as its width instead of a fixed
        ''' number.
        ''' </summary>
        Public Shared Function CreateBasicListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_CommonItemName"), TITLE_WIDTH, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_CommonItemValue"), -2, HorizontalAlignment.Left)}
        End Function
        Public Shared Function CreateLastAccessListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_FunctionName"), TITLE_WIDTH, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_LastAccessDate"), -2, HorizontalAlignment.Left)}
        End Function
        Public Shared Function CreateDeviceStatusListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_DeviceStatusItem"), TITLE_WIDTH, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_DeviceStatusValue"), -2, HorizontalAlignment.Left)}
        End Function
        ''' <summary>
        ''' Clearing the ListView also drops its items, so rows must be added after the columns are
        ''' rebuilt; columns appear in collection order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
    End Class
End Namespace

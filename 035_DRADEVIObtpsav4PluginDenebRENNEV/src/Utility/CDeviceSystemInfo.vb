' Defines the two-column name and value layout for a system information list view and rebuilds a
' ListView's columns from it.
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Namespace Utility
    Public Class CDeviceSystemInfo
        ''' <summary>
        ''' Wider than the 100 used by CDeviceBasicInfo, though both layouts use the same column
        ''' resource names.
        ''' </summary>
        Private Const TITLE_WIDTH As Integer = 180
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(0, CResource.GetResource("ListColumn_CommonItemName"), TITLE_WIDTH, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(1, CResource.GetResource("ListColumn_CommonItemValue"), -2, HorizontalAlignment.Left)
            }
        End Function
        ''' <summary>
        ''' Clearing removes items along with the columns, so rows are added afterwards.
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

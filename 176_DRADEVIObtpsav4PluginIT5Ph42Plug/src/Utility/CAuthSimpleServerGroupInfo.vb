' Builds the four columns of the simple server group list and resets a list view to them with the
' IC-card server group list's reset, which the server lists here share.
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.Library

Namespace Utility
    ''' <summary>
    ''' The list columns of the simple server groups: status, number, group name and connection method.
    ''' </summary>
    Public Class CAuthSimpleServerGroupInfo

        ''' <summary>The items of the simple server-group list, by the numbers its columns carry.</summary>
        Public Enum ESimpleServerGroupItem
            ''' <summary>
            ''' Each member's value is the number of the column built below for that item (0 status,
            ''' 1 number, 2 name, 3 connection method). A column moved in CreateListColumns must be
            ''' renumbered here too.
            ''' </summary>
            No_EditStatus = 0
            No_Index = 1
            No_Name = 2
            No_ConnectSetting = 3
        End Enum

        ''' <summary>
        ''' Returns a new collection on each call. The number column is right-aligned at 35, and the
        ''' name and connection method columns take 120 and 150.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                .Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_No", "", ""), 35, HorizontalAlignment.Right, True))
                .Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_ServerGroupName", "", ""), 120, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(3, CResource.GetResource("ListColumn_ServerGroupConnectionMethod", "", ""), 150, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            CAuthICCServerGroupInfo.ResetListColumns(objListColumnCollection, lstView)
        End Sub

    End Class
End Namespace

' Builds the column sets of the device information lists. Most use a two-column name/value layout
' from CreateNameValueColumns, and these differ only in the resource key of the value column's
' header; the counter list has its own four columns. ResetListColumns applies any of these sets to
' a ListView.
Imports DRADEVIO.bt.psa.v4.Plugin.PelmeDor.MainControl.CListView

Namespace Utility
    ''' <summary>
    ''' Columns of the device information lists: each row is one item's name and its value.
    ''' </summary>
    Public Class CDeviceBasicInfo

        ''' <summary>
        ''' These are the item numbers of the name and value columns, passed to CListColumn as each
        ''' column's first argument.
        ''' </summary>
        Public Const SUBITEM_NAME As Integer = 0
        Public Const SUBITEM_VALUE As Integer = 1

        ''' <summary>
        ''' The name column is fixed at 160 wide with the same header in every list; only
        ''' strValueKey changes, so "ListColumn_LastAccess" gives the last-access list its value
        ''' header.
        ''' </summary>
        Friend Shared Function CreateNameValueColumns(ByVal strValueKey As String) As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            objListColumnCollection.Add(New CListColumn(SUBITEM_NAME, Library.CResource.GetResource("ListColumn_ItemName", "", ""), 160, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListColumn(SUBITEM_VALUE, Library.CResource.GetResource(strValueKey, "", ""), -2, HorizontalAlignment.Left, True))
            Return objListColumnCollection
        End Function

        Public Shared Function CreateBasicListColumns() As CListColumnCollection
            Return CreateNameValueColumns("ListColumn_Value")
        End Function

        Public Shared Function CreateLastAccessListColumns() As CListColumnCollection
            Return CreateNameValueColumns("ListColumn_LastAccess")
        End Function

        Public Shared Function CreateDeviceStatusListColumns() As CListColumnCollection
            Return CreateNameValueColumns("ListColumn_Status")
        End Function

        ''' <summary>Empties the list view and gives it the columns of the collection.</summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            ' Clearing the ListView drops its rows too, so rows must be added after the columns
            ' are reset.
            lstView.Clear()
            For Each objListColumn As CListColumn In objListColumnCollection
                objListColumn.AddColumn(lstView.Columns)
            Next
        End Sub
    End Class

    Public Class CDeviceSystemInfo
        Public Shared Function CreateListColumns() As CListColumnCollection
            ' The columns are the same as CreateBasicListColumns gives, built from the same
            ' value-header key.
            Return CDeviceBasicInfo.CreateNameValueColumns("ListColumn_Value")
        End Function
    End Class

    ''' <summary>
    ''' The counter list's four columns, in the order MfpCounterInfo fills each row: the group,
    ''' the counter, its kind and the count.
    ''' </summary>
    Public Class CDeviceCounterInfo
        Inherits CDeviceBasicInfo

        ''' <summary>
        ''' The item numbers here are written as 0 to 3 rather than the inherited SUBITEM constants;
        ''' only the count column is right-aligned, so the numbers line up on the right.
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As New CListColumnCollection
            objListColumnCollection.Add(New CListColumn(0, Library.CResource.GetResource("ListColumn_CounterColorGroup", "", ""), 120, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListColumn(1, Library.CResource.GetResource("ListColumn_CounterType", "", ""), 160, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListColumn(2, Library.CResource.GetResource("ListColumn_CounterColorType", "", ""), 120, HorizontalAlignment.Left, True))
            objListColumnCollection.Add(New CListColumn(3, Library.CResource.GetResource("ListColumn_CounterCount", "", ""), -2, HorizontalAlignment.Right, True))
            Return objListColumnCollection
        End Function
    End Class

    Public Class CFingerVein
        Public Shared Function CreateListColumns() As CListColumnCollection
            ' Shares the basic name/value layout, including its value header.
            Return CDeviceBasicInfo.CreateNameValueColumns("ListColumn_Value")
        End Function
    End Class
End Namespace

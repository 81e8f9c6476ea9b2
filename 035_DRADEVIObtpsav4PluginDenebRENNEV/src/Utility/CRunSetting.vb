' Builds the three-column layout (run status, run day, run weekday) for a run-setting list view
' and applies a column collection to a ListView. CreateListColumns makes the collection with
' localized headers, and ResetListColumns takes that collection and rebuilds the view's columns
' from it.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.MainControl
Namespace Utility
Public Class CRunSetting
#Region "Constant"
#End Region 'Constant


#Region "Constructor"
#End Region 'Constructor

#Region "Declare"
#End Region 'Declare

    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        Dim listColumnCollection As New CListView.CListColumnCollection
        listColumnCollection.Add(New CListView.CListColumn(0, CResource.GetResource("ListColumn_RunStatus"), 120, HorizontalAlignment.Left, True))
        listColumnCollection.Add(New CListView.CListColumn(1, CResource.GetResource("ListColumn_RunDay"), 100, HorizontalAlignment.Center, True))
        listColumnCollection.Add(New CListView.CListColumn(2, CResource.GetResource("ListColumn_RunWeekDay"), 100, HorizontalAlignment.Center, True))

        Return listColumnCollection
    End Function

    ''' <summary>
    ''' ListView.Clear drops both items and columns, so rows must be reloaded after this call;
    ''' columns are re-added in collection order.
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            .Clear()
            For Each objColumn As CListView.CListColumn In objListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

#Region "Method"
#End Region 'Method

End Class
End Namespace

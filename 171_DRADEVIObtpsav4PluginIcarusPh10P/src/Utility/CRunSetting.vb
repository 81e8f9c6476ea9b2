Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl.CListView
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library

Namespace Utility
    ''' <summary>
    ''' Shared helpers for the run schedule list view; the class keeps no state of its own.
    ''' </summary>
    Public Class CRunSetting

        ''' <summary>
        '''  create List Columns.
        ''' </summary>
        ''' <returns>the list of column.</returns>
        ''' <remarks></remarks>
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim listColumnCollection As CListColumnCollection = New CListColumnCollection

            With (listColumnCollection)
                ' Indexes 0 to 2 set the column order, and titles come from resources. Status, day
                ' and weekday are the three columns.
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_RunStatus", "", ""), 120, HorizontalAlignment.Left, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_RunDay", "", ""), 100, HorizontalAlignment.Center, True))
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_RunWeekDay", "", ""), 100, HorizontalAlignment.Center, True))
            End With

            Return listColumnCollection
        End Function

        ''' <summary>
        ''' Reset the columns of listview.
        ''' </summary>
        ''' <param name="objListColumnCollection">the collection of list column.</param>
        ''' <param name="lstView">the listview object</param>
        ''' <remarks>Reset the columns title of listview.</remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)
            Dim lstColumn As CListColumn

            With (lstView)
                ' Clear removes all items as well as the columns, so any rows must be added again
                ' after this call.
                .Clear()
                For Each lstColumn In objListColumnCollection
                    lstColumn.AddColumn(.Columns)
                Next
            End With
        End Sub
    End Class
End Namespace

' Column setup for the box list view. CreateListColumns builds five columns with localized
' headers, keyed by the SUBITEM constants, and ResetListColumns replaces a ListView's columns with
' those of a given collection.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device

Namespace Utility

    Public Class CBox

        ''' <summary>
        ''' Column identifiers 0 to 4, matching the order in which CreateListColumns adds the
        ''' columns.
        ''' </summary>
        Public Const SUBITEM_BOX_ID As Integer = 0
        Public Const SUBITEM_BOX_NAME As Integer = 1
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2
        Public Const SUBITEM_OWNER As Integer = 3
        Public Const SUBITEM_TRACK_ID As Integer = 4


        ''' <summary>
        ''' Headers come from the resources ListColumn_BoxID through ListColumn_TrackNo; the box
        ''' name column gets -2 as its width where the others get a fixed width.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Dim objListColumnCollection As New MainControl.CListView.CListColumnCollection

            With objListColumnCollection
                .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_ID, Library.CResource.GetResource("ListColumn_BoxID", "", ""), 60, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_NAME, Library.CResource.GetResource("ListColumn_BoxName", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_BOX_ATTRIBUTE, Library.CResource.GetResource("ListColumn_BoxAttribute", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_OWNER, Library.CResource.GetResource("ListColumn_BoxOwner", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(CBox.SUBITEM_TRACK_ID, Library.CResource.GetResource("ListColumn_TrackNo", "", ""), 80, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' Clear also removes every item in the ListView, so rows must be loaded again afterwards;
        ''' columns are added back in collection order.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As MainControl.CListView.CListColumn
            With lstView
                .Clear()


                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class
End Namespace

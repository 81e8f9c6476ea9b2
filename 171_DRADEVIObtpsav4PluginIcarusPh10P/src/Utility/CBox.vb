' Builds the column layout for the box list view, rebuilds a ListView's columns from such a
' layout, and passes edit and error queries on to a user box list. CreateListColumns defines seven
' columns with localized headers, each keyed by one of the sub-item constants. ResetListColumns
' applies any layout collection to a ListView by clearing the view and re-adding the columns in
' collection order.
#Region " Option・Import "

Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV65
 
#End Region

Namespace Utility
    Public Class CBox

#Region " Field "

        ''' <summary>
        ''' Sub-item indexes for the box list. CreateListColumns adds the columns in order 0 to 6,
        ''' so each index equals its column's display position; for example, the owner column at
        ''' index 4 is the fifth column.
        ''' </summary>
        Public Const SUBITEM_BOX_ID As Integer = 1
        Public Const SUBITEM_BOX_NAME As Integer = 2
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 3
        Public Const SUBITEM_OWNER As Integer = 4
        Public Const SUBITEM_TRACK_ID As Integer = 5
        Public Const SUBITEM_GENFORMATAUTOCNV As Integer = 6

        ''' <summary>
        ''' Status takes index 0, which makes it the first column, ahead of the ID at index 1.
        ''' </summary>
        Public Const SUBITME_BOXSTATUS As Integer = 0

#End Region

#Region " Method "

        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection

                .Add(New CListView.CListColumn(SUBITME_BOXSTATUS, CResource.GetResource("ListColumn_BoxStatus", "", ""), 60, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_BOX_ID, CResource.GetResource("ListColumn_BoxID", "", ""), 60, HorizontalAlignment.Center, True))
                ' Only the name column gets width -2, which a WinForms column header treats as
                ' auto-size; the other columns get fixed pixel widths.
                .Add(New CListView.CListColumn(SUBITEM_BOX_NAME, CResource.GetResource("ListColumn_BoxName", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_BOX_ATTRIBUTE, CResource.GetResource("ListColumn_BoxAttribute", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_OWNER, CResource.GetResource("ListColumn_BoxOwner", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_TRACK_ID, CResource.GetResource("ListColumn_TrackNo", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_GENFORMATAUTOCNV, CResource.GetResource("ListColumn_GenFormatAutoCnv", "", ""), 170, HorizontalAlignment.Left, True))

            End With

            Return objListColumnCollection

        End Function

        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)

            With lstView

                ' ListView.Clear drops both items and columns, so a repeated call replaces the
                ' columns instead of appending a second set, and any rows must be added again
                ' afterwards.
                .Clear()

                For Each objListColumn As CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

        ''' <summary>
        ''' Both checks answer straight from the box list's own flags, so passing Nothing raises a
        ''' NullReferenceException.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objUserBoxCollection As Device.Box.CUserBoxList) As Boolean

            Return objUserBoxCollection.IsEdited

        End Function

        Public Shared Function IsError(ByVal objUserBoxCollection As Device.Box.CUserBoxList) As Boolean

            Return objUserBoxCollection.IsError

        End Function

#End Region

    End Class

End Namespace

' Defines the column layout for a box list view and forwards edit and error checks to a user box
' list. Callers take the collection from CreateListColumns and pass it with a ListView to
' ResetListColumns, which rebuilds the columns in collection order. As a result the status column
' (subitem 0) ends up leftmost, followed by subitems 1 through 7.
Imports PluginInterface

Imports DRADEVIO.bt.psa.v4.DataObjectV71
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v2.Library.Combo


Imports DRADEVIO.bt.psa.v4.Plugin.DenebRENNEVOPh10Plugin.Library

Namespace Utility

    Public Class CBox
        ''' <summary>
        ''' Subitem indices passed as the first argument of each CListColumn; SUBITME_BOXSTATUS is 0
        ''' and the others run from 1 to 7 without gaps.
        ''' </summary>
        Public Const SUBITEM_BOX_ID As Integer = 1
        Public Const SUBITEM_BOX_NAME As Integer = 2
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 3
        Public Const SUBITEM_OWNER As Integer = 4

        Public Const SUBITEM_TRACK_ID As Integer = 5

        Public Const SUBITEM_GENFORMATAUTOCNV As Integer = 6
        Public Const SUBITEM_SMBENCRYPTION As Integer = 7

        Public Const SUBITME_BOXSTATUS As Integer = 0

        ''' <summary>
        ''' Every column has a fixed width from 60 to 170, except the box name column, which gets
        ''' -2.
        ''' </summary>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection
            Return New MainControl.CListView.CListColumnCollection From {
                New MainControl.CListView.CListColumn(SUBITME_BOXSTATUS, CResource.GetResource("ListColumn_BoxStatus"), 60, HorizontalAlignment.Center),
                New MainControl.CListView.CListColumn(SUBITEM_BOX_ID, CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center),
                New MainControl.CListView.CListColumn(SUBITEM_BOX_NAME, CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_BOX_ATTRIBUTE, CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_OWNER, CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_TRACK_ID, CResource.GetResource("ListColumn_TrackNo"), 80, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_GENFORMATAUTOCNV, CResource.GetResource("ListColumn_GenFormatAutoCnv"), 170, HorizontalAlignment.Left),
                New MainControl.CListView.CListColumn(SUBITEM_SMBENCRYPTION, CResource.GetResource("ListColumn_SmbEncryption"), 80, HorizontalAlignment.Left)
            }
        End Function
        ''' <summary>
        ''' ListView.Clear removes the existing items as well as the columns, so rows must be added
        ''' again after this call; columns are added in the order the collection enumerates them.
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                .Clear()
                For Each objListColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

        ''' <summary>
        ''' Both checks hand the question straight to the list; passing Nothing raises a
        ''' NullReferenceException rather than returning False.
        ''' </summary>
        Public Shared Function IsEdited(ByVal objUserBoxCollection As Device.Box.CUserBoxList) As Boolean
            Return objUserBoxCollection.IsEdited()
        End Function
        Public Shared Function IsError(ByVal objUserBoxCollection As Device.Box.CUserBoxList) As Boolean
            Return objUserBoxCollection.IsError()
        End Function
    End Class
End Namespace

' Builds the column layout for the box registration list view and applies it. The SUBITEM_*
' constants 0 to 4 give the column indexes for box ID, name, attribute, owner and track number.
' CreateListColumns produces the column set, and ResetListColumns clears the ListView and adds
' those columns in collection order.
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.GsMiOpPh10Plugin.Library

Namespace Utility
Public Class CBox
    Public Const SUBITEM_BOX_ID As Integer = 0
    Public Const SUBITEM_BOX_NAME As Integer = 1
    Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2
    Public Const SUBITEM_OWNER As Integer = 3
    Public Const SUBITEM_TRACK_ID As Integer = 4

    ''' <summary>
    ''' Box登録コントロールのリストフォーマット情報
    ''' </summary>
    ''' <returns>ListFormat</returns>
    ''' <remarks></remarks>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection
        Dim objListColumnCollection As New CListView.CListColumnCollection
        With objListColumnCollection
            .Add(New CListView.CListColumn(SUBITEM_BOX_ID, CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center, True))
            ' The name column gets width -2, while every other column uses a fixed width.
            .Add(New CListView.CListColumn(SUBITEM_BOX_NAME, CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_BOX_ATTRIBUTE, CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_OWNER, CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left, True))
            .Add(New CListView.CListColumn(SUBITEM_TRACK_ID, CResource.GetResource("ListColumn_TrackNo"), 80, HorizontalAlignment.Left, True))
        End With
        Return objListColumnCollection
    End Function

    ''' <summary>
    ''' 指定されたListFormatにしたがって、ListViewを再初期化します。
    ''' </summary>
    ''' <param name="objListColumnCollection">ListFormat</param>
    ''' <param name="lstView">初期化するListView</param>
    ''' <remarks></remarks>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
        Dim objListColumn As CListView.CListColumn
        With lstView
            ' Clear also removes the existing columns, so calling this again replaces the layout
            ' instead of adding to it.
            .Clear()
            For Each objListColumn In objListColumnCollection
                objListColumn.AddColumn(.Columns)
            Next
        End With
    End Sub

End Class
End Namespace

' Builds the column layout of the box list view, reloads a ListView's columns from that layout,
' and passes edited and error queries through to a user box list. CreateListColumns makes the
' eight-column collection. ResetListColumns takes that collection and rebuilds the view's columns
' in collection order, so the collection must be created first. The SUBITEM constants are subitem
' indexes that match the column numbers given to each CListColumn.
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.Library
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph33Plugin.MainControl.CListView

Namespace Utility
    Public Class CBox

        ''' <summary>
        ''' Each index equals the column number of the matching CListColumn in CreateListColumns, so
        ''' moving a column means changing its constant as well.
        ''' </summary>
        Public Const SUBITEM_BOX_ID As Integer = 1
        Public Const SUBITEM_BOX_NAME As Integer = 2
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 3
        Public Const SUBITEM_OWNER As Integer = 4
        Public Const SUBITEM_TRACK_ID As Integer = 5
        Public Const SUBITEM_GENFORMATAUTOCNV As Integer = 6
        Public Const SUBITEM_SMBENCRYPTION As Integer = 7
        ''' <summary>
        ''' Box status uses subitem 0 because it is the first column, number 0.
        ''' </summary>
        Public Const SUBITME_BOXSTATUS As Integer = 0

        ''' <summary>
        ''' カラム作成
        ''' </summary>
        Public Shared Function CreateListColumns() As CListColumnCollection
            Dim objListColumnCollection As CListColumnCollection = New CListColumnCollection
            With objListColumnCollection
                .Add(New CListColumn(0, CResource.GetResource("ListColumn_BoxStatus"), 60, HorizontalAlignment.Center, True))
                .Add(New CListColumn(1, CResource.GetResource("ListColumn_BoxID"), 60, HorizontalAlignment.Center, True))
                ' The box name column is the only one here whose width is -2 rather than a pixel
                ' count.
                .Add(New CListColumn(2, CResource.GetResource("ListColumn_BoxName"), -2, HorizontalAlignment.Left, True))
                .Add(New CListColumn(3, CResource.GetResource("ListColumn_BoxAttribute"), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(4, CResource.GetResource("ListColumn_BoxOwner"), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(5, CResource.GetResource("ListColumn_TrackNo"), 80, HorizontalAlignment.Left, True))
                .Add(New CListColumn(6, CResource.GetResource("ListColumn_GenFormatAutoCnv"), 170, HorizontalAlignment.Left, True))
                .Add(New CListColumn(7, CResource.GetResource("ListColumn_SmbEncryption"), 80, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ''' <summary>
        ''' カラムをリサイズする
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListColumnCollection, ByVal lstView As ListView)

            With lstView
                ' ListView.Clear removes items as well as columns, so rows must be filled in again
                ' after this call.
                .Clear()

                Dim objListColumn As CListColumn
                For Each objListColumn In objListColumnCollection
                    ' Columns are added in the collection's enumeration order, which sets their
                    ' left-to-right order in the view.
                    objListColumn.AddColumn(.Columns)
                Next

            End With

        End Sub

        ''' <summary>
        ''' Box情報が編集されているかどうか返す
        ''' </summary>
        ''' <param name="objUserBoxCollection">Box情報</param>
        ''' <returns>編集有無</returns>
        Public Shared Function IsEdited(objUserBoxCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList) As Boolean
            ' The result is whatever the box list itself reports; no extra check is made here.
            Return objUserBoxCollection.IsEdited
        End Function

        ''' <summary>
        ''' Box情報にエラーが存在するか返す
        ''' </summary>
        ''' <param name="objUserBoxCollection">Box情報</param>
        ''' <returns>エラー有無</returns>
        Public Shared Function IsError(objUserBoxCollection As DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box.CUserBoxList) As Boolean
            Return objUserBoxCollection.IsError
        End Function

    End Class
End Namespace

' Defines the five-column list-view layout for boxes and rebuilds a ListView's columns from it.
' The SUBITEM constants give each column's sub-item index, 0 to 4, in the order CreateListColumns
' adds them. ResetListColumns clears the view and lets each column object add itself.
Imports System.Windows.Forms
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library

Namespace Utility

    ''' <summary>
    '''     設定(BOX)クラス
    ''' </summary>
    Public Class CBox

#Region "定数・変数"

        Public Const SUBITEM_BOX_ID As Integer = 0
        Public Const SUBITEM_BOX_NAME As Integer = 1
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 2
        Public Const SUBITEM_OWNER As Integer = 3
        ''' <summary>
        ''' Indexes run from 0 to 4 with no gaps, matching the order in which CreateListColumns adds
        ''' the columns.
        ''' </summary>
        Public Const SUBITEM_TRACK_ID As Integer = 4

#End Region

#Region "リスト関連"

        ''' <summary>
        '''     リストカラム作成
        ''' </summary>
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection

            ' 戻り値
            Dim m_ListColumnCollection As New CListView.CListColumnCollection

            ' Widths are 60, -2, 80, 80 and 80; the box name column is the only one given -2, even
            ' though it is not the last column.
            With m_ListColumnCollection
                ' BOX ID
                .Add(New CListView.CListColumn( _
                         SUBITEM_BOX_ID, _
                         Library.CResource.GetResource("ListColumn_BoxID", "", ""), _
                         60, HorizontalAlignment.Center, True))
                ' BOX名
                .Add(New CListView.CListColumn( _
                        SUBITEM_BOX_NAME, _
                        Library.CResource.GetResource("ListColumn_BoxName", "", ""), _
                        -2, HorizontalAlignment.Left, True))
                ' BOX属性
                .Add(New CListView.CListColumn( _
                         SUBITEM_BOX_ATTRIBUTE, _
                         Library.CResource.GetResource("ListColumn_BoxAttribute", "", ""), _
                         80, HorizontalAlignment.Left, True))
                ' 所有者
                .Add(New CListView.CListColumn( _
                        SUBITEM_OWNER, _
                        Library.CResource.GetResource("ListColumn_BoxOwner", "", ""), _
                        80, HorizontalAlignment.Left, True))
                ' トラックID
                .Add(New CListView.CListColumn( _
                        SUBITEM_TRACK_ID, _
                        Library.CResource.GetResource("ListColumn_TrackNo", "", ""), _
                        80, HorizontalAlignment.Left, True))

            End With

            ' A new collection is built on each call.
            Return m_ListColumnCollection

        End Function

        ''' <summary>
        ''' リストカラムにカラム作成
        ''' </summary>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, _
                                           ByVal lstView As ListView)

            With lstView
                ' ListView.Clear drops all items and all columns, so rows must be filled in again
                ' afterwards.
                .Clear()
                Dim m_ListColumn As CListView.CListColumn
                For Each m_ListColumn In objListColumnCollection
                    With m_ListColumn
                        ' Columns are appended in the order the collection enumerates them.
                        .AddColumn(lstView.Columns)
                    End With
                Next
            End With

        End Sub

#End Region


    End Class

End Namespace

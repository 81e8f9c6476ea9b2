' Builds the columns of the period-setting list (status, run day, run weekday) and installs them
' into a ListView. CreateListColumns produces a fresh collection whose header text comes from
' resources. ResetListColumns then empties the target ListView and adds each column from that
' collection in order, so callers build the collection first and pass it in.
Imports System.Windows.Forms
Imports Hashtable = System.Collections.Hashtable
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Library
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.MainControl
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Define
Imports DRADEVIO.bt.psa.v4.Plugin.MitaLio.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.Common.ProgressView
Imports DRADEVIO.bt.psa.v4.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine

Namespace Utility
''' <summary>
''' 期間別設定用
''' </summary>
Public Class CRunSetting

    ''' <summary>
    ''' 期間別設定一覧の列コレクションを生成する
    ''' </summary>
    ''' <returns>期間別設定リスト用の列コレクション</returns>
    Public Shared Function CreateListColumns() As CListView.CListColumnCollection

        ' A new collection is made on each call. Column indices 0 to 2 follow the order of the Add
        ' calls, with fixed widths of 120, 100 and 100.
        Dim objColumnCollection As New CListView.CListColumnCollection
        With objColumnCollection
            '状態 
            .Add(New CListView.CListColumn(0, _
                                           CResource.GetResource("ListColumn_RunStatus", "", ""), _
                                           120, HorizontalAlignment.Left, True))
            '実行日
            .Add(New CListView.CListColumn(1, _
                                           CResource.GetResource("ListColumn_RunDay", "", ""), _
                                           100, HorizontalAlignment.Center, True))
            '実行曜日
            .Add(New CListView.CListColumn(2, _
                                           CResource.GetResource("ListColumn_RunWeekDay", "", ""), _
                                           100, HorizontalAlignment.Center, True))
        End With

        Return objColumnCollection

    End Function

    ''' <summary>
    ''' 期間別設定リストの列の再作成
    ''' </summary>
    ''' <param name="objListColumnCollection">期間別設定チェックリスト用の列コレクション</param>
    ''' <param name="lstView">期間別設定チェックリストコントロール</param>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
        With lstView
            ' ListView.Clear removes both items and columns, so any rows shown before must be
            ' added again after the columns are rebuilt.
            .Clear()
            Dim objColumn As CListView.CListColumn
            For Each objColumn In objListColumnCollection
                objColumn.AddColumn(.Columns)
            Next
        End With

    End Sub

End Class
End Namespace

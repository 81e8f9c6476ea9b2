' Builds the four-column layout of the counter information list and reapplies a column collection
' to a ListView. CreateListColumns returns a new collection on each call, and ResetListColumns
' clears the view before adding those columns.
Namespace Utility

    ''' <summary>
    '''  機器情報-カウンタ情報のリスト表示関係定義クラス
    ''' </summary>
    ''' <remarks>
    '''  機器情報-カウンタ情報のリスト表示関係の定義クラス
    ''' </remarks>
    Public Class CDeviceCounterInfo

        ''' <summary>
        '''  機器情報-カウンタ情報用のリストコンポーネントのカラムを定義する
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  機器情報-カウンタ情報用のリストコンポーネントのカラムを定義する
        ''' </remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' Identifiers run from 0 to 3 in the order added. The first three columns have
                ' fixed widths of 90, 100 and 100, and the last takes -2 with right alignment.
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_CounterType", "", ""), 90, HorizontalAlignment.Left, True)) 'IT3.5 調査対象No072 順序入れ替え
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_CounterColorGroup", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(2, Library.CResource.GetResource("ListColumn_CounterColorType", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(3, Library.CResource.GetResource("ListColumn_CounterCount", "", ""), -2, HorizontalAlignment.Right, True)) 'IT3.5 調査対象No072 順序入れ替え
            End With

            Return objListColumnCol

        End Function

        ''' <summary>
        '''  リストコンポーネントのカラムを再設定する
        ''' </summary>
        ''' <param name="objListColumnCollection">リストのカラムコレクション</param>
        ''' <param name="lstView">リストのコンポーネント</param>
        ''' <remarks>
        '''  リストコンポーネントのカラムを再設定する
        ''' </remarks>
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)
            With lstView
                ' Clear removes the view's items too, so counter rows have to be added again
                ' afterwards.
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace

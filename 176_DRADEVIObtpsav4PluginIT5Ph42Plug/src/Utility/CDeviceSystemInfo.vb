' Builds the two-column item and value layout of the system settings device information list and
' reapplies it to a ListView. It uses the same header resource keys as the basic list of
' CDeviceBasicInfo, but its name column is 180 wide instead of 100.
Namespace Utility

    ''' <summary>
    '''  システム設定-機器情報のリスト表示関係定義クラス
    ''' </summary>
    ''' <remarks>
    '''  システム設定-機器情報のリスト表示関係の定義クラス
    ''' </remarks>
    Public Class CDeviceSystemInfo

#Region " Constant "

        ''' <summary>項目名の表示幅</summary>
        Private Const TITLE_WIDTH As Integer = 180

#End Region

#Region " Create List Methods"

        ''' <summary>
        '''  システム設定-機器情報用のリストコンポーネントのカラムを定義する
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  システム設定-機器情報用のリストコンポーネントのカラムを定義する
        ''' </remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' Identifier 0 takes TITLE_WIDTH and identifier 1 takes -2, as in the other
                ' two-column lists.
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_CommonItemName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_CommonItemValue", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCol

        End Function

#End Region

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
                ' Clear removes the rows along with the columns, so the list must be refilled
                ' after the columns are added.
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace

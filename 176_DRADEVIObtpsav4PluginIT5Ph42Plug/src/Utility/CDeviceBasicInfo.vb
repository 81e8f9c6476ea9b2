' Builds the two-column layouts for three device information lists and reapplies a layout to a
' ListView. Each Create method returns a new collection with a name column at identifier 0 and a
' value column at identifier 1. The three differ only in their header resource keys, and the name
' column width comes from TITLE_WIDTH. ResetListColumns clears the view and adds the columns of
' whichever collection it is given.
Namespace Utility

    ''' <summary>
    '''  機器情報-基本項目のリスト表示関係定義クラス
    ''' </summary>
    ''' <remarks>
    '''  機器情報-基本項目のリスト表示関係の定義クラス
    ''' </remarks>
    Public Class CDeviceBasicInfo

#Region " Constant "

        ''' <summary>項目名、ステータスの表示幅</summary>
        Private Const TITLE_WIDTH As Integer = 100

#End Region

#Region " Create List Methods"

        ''' <summary>
        '''  機器情報-基本項目用のリストコンポーネントのカラムを定義する
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  機器情報-基本項目用のリストコンポーネントのカラムを定義する
        ''' </remarks>
        Public Shared Function CreateBasicListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' Column 0 gets the fixed width of 100 from TITLE_WIDTH and column 1 gets -2, so
                ' changing TITLE_WIDTH resizes the first column of all three lists at once.
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_CommonItemName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_CommonItemValue", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCol

        End Function

        ''' <summary>
        '''  機器情報-最終アクセス日項目用のリストコンポーネントのカラムを定義する
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  機器情報-最終アクセス日項目用のリストコンポーネントのカラムを定義する
        ''' </remarks>
        Public Shared Function CreateLastAccessListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' This is the same layout as the basic list; only the header resource keys differ,
                ' here naming a function and its last access date.
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_FunctionName", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_LastAccessDate", "", ""), -2, HorizontalAlignment.Left, True))
            End With

            Return objListColumnCol

        End Function

        ''' <summary>
        '''  機器情報-デバイスステータス項目用のリストコンポーネントのカラムを定義する
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  機器情報-デバイスステータス項目用のリストコンポーネントのカラムを定義する
        ''' </remarks>
        Public Shared Function CreateDeviceStatusListColumns() As MainControl.CListView.CListColumnCollection

            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' This is the same two-column layout again, with the device status header keys.
                .Add(New MainControl.CListView.CListColumn(0, Library.CResource.GetResource("ListColumn_DeviceStatusItem", "", ""), TITLE_WIDTH, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(1, Library.CResource.GetResource("ListColumn_DeviceStatusValue", "", ""), -2, HorizontalAlignment.Left, True))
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
                ' Clear drops the existing items as well as the columns, so rows must be loaded
                ' again after this call.
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    ' Each column adds itself through AddColumn to the view's column collection,
                    ' in the collection's enumeration order.
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class

End Namespace

' Defines the column layout of the box tab list and two checks over a user box list.
' CreateListColumns builds a collection of eight columns whose identifiers are the constants
' below, with localized headers from CResource. ResetListColumns then clears a ListView and adds
' each column of such a collection, so a collection from CreateListColumns is the usual input to
' it. IsEdited and IsError only forward to the box list passed in and keep no state of their own.
Namespace Utility

    Public Class CBox

#Region " Constant "

        ''' <summary>前面テキスト/アイコン</summary>
        Public Const SUBITEM_BOX_ID As Integer = 1
        ''' <summary>表示ボックス</summary>
        Public Const SUBITEM_BOX_NAME As Integer = 2
        ''' <summary>属性</summary>
        Public Const SUBITEM_BOX_ATTRIBUTE As Integer = 3
        ''' <summary>オーナー</summary>
        Public Const SUBITEM_OWNER As Integer = 4
        ''' <summary>トラックID</summary>
        Public Const SUBITEM_TRACK_ID As Integer = 5
        ''' <summary>自動変換</summary>
        Public Const SUBITEM_GENFORMATAUTOCNV As Integer = 6
        ''' <summary>暗号化</summary>
        Public Const SUBITEM_SMBENCRYPTION As Integer = 7

        ''' <summary>ボックスのステータス（二次元コードタブ用）</summary>
        Public Const SUBITME_BOXSTATUS As Integer = 0

#End Region

        ''' <summary>
        '''  Boxタブリストコンポーネントのカラム定義
        ''' </summary>
        ''' <returns>定義したコレクション</returns>
        ''' <remarks>
        '''  Boxタブリストコンポーネントのカラム定義
        ''' </remarks>
        Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

            ' A new collection is built on every call, so a caller can change the one it gets
            ' without affecting later calls.
            Dim objListColumnCol As New MainControl.CListView.CListColumnCollection

            With objListColumnCol
                ' Columns are added in ascending identifier order, from status at 0 to encryption
                ' at 7, so each constant equals its column's position in the returned collection.
                ' The name column takes a width of -2, while the others take fixed values of 60,
                ' 80 or 170.
                .Add(New MainControl.CListView.CListColumn(SUBITME_BOXSTATUS, Library.CResource.GetResource("ListColumn_BoxStatus", "", ""), 60, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_ID, Library.CResource.GetResource("ListColumn_BoxID", "", ""), 60, HorizontalAlignment.Center, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_NAME, Library.CResource.GetResource("ListColumn_BoxName", "", ""), -2, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_BOX_ATTRIBUTE, Library.CResource.GetResource("ListColumn_BoxAttribute", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_OWNER, Library.CResource.GetResource("ListColumn_BoxOwner", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_TRACK_ID, Library.CResource.GetResource("ListColumn_TrackNo", "", ""), 80, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_GENFORMATAUTOCNV, Library.CResource.GetResource("ListColumn_GenFormatAutoCnv", "", ""), 170, HorizontalAlignment.Left, True))
                .Add(New MainControl.CListView.CListColumn(SUBITEM_SMBENCRYPTION, Library.CResource.GetResource("ListColumn_SmbEncryption", "", ""), 80, HorizontalAlignment.Left, True))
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
                ' ListView.Clear removes the items as well as the columns, so any rows shown
                ' before are lost and must be added again once the new columns are in place.
                .Clear()
                For Each objColumn As MainControl.CListView.CListColumn In objListColumnCollection
                    ' Each column adds itself to the view's column collection through AddColumn,
                    ' in the order the collection enumerates them.
                    objColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

#Region " Public Function "
        ''' <summary>
        '''   編集済みのデータがあるか確認する
        ''' </summary>
        ''' <returns>処理結果(True：編集済みあり  False:なし)</returns>
        ''' <remarks>編集済みデータがあるか確認する</remarks>
        Public Shared Function IsEdited(ByVal objUserBoxCollection As DataObjectV613.Device.Box.CUserBoxList) As Boolean

            ' The call is made on the argument directly, so passing Nothing raises
            ' NullReferenceException; otherwise the answer comes entirely from the list itself.
            Return objUserBoxCollection.IsEdited()

        End Function

        ''' <summary>
        '''   入力不正のデータがあるか確認する
        ''' </summary>
        ''' <returns>処理結果(True：入力不正あり  False:なし)</returns>
        ''' <remarks>入力不正のデータがあるか確認する</remarks>
        Public Shared Function IsError(ByVal objUserBoxCollection As DataObjectV613.Device.Box.CUserBoxList) As Boolean

            ' As in IsEdited, the result is whatever the list reports, and a Nothing argument
            ' raises NullReferenceException.
            Return objUserBoxCollection.IsError()

        End Function

#End Region

    End Class

End Namespace

' Shared helpers for the prefix and suffix settings. They provide one validator for the scan
' setting, edited and error checks handed to the prefix and suffix collections, and the column
' setup for their list view. CreateListColumns builds the column set once, and ResetListColumns
' rebuilds a ListView from it whenever the columns have to be shown again.
Option Explicit On

Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.iOpPh10Plugin.MainControl

Namespace Utility
    Public Class CPrefixSuffix
        ''' <summary>
        ''' These are the subitem indexes passed to each CListColumn, which fix the order as status,
        ''' number, prefix, suffix.
        ''' </summary>
        Public Const SUBITEM_EDIT_MODE As Integer = 0
        Public Const SUBITEM_NUMBER As Integer = 1
        Public Const SUBITEM_PREFIX As Integer = 2
        Public Const SUBITEM_SUFFIX As Integer = 3

        ' 共通チェック
        Public Shared Function Validator(ByVal objScan As DataObjectV40.Device.AdminSetting.Permanent.CScan, ByRef strErrorResource As String) As Boolean
            ' The key is cleared first. On failure, it is built from the status and pattern that
            ' Execute left on Validater.
            strErrorResource = ""
            If Not Validater.[Execute](objScan) Then
                strErrorResource = CValidateError.ToResource(Validater.ErrorStatus, Validater.ErrorFormatPatternValue)
                Return False
            End If
            Return True
        End Function

        ' プレフィクス編集あり判定
        Public Shared Function IsPrefixEdited(ByVal objPrefixSettingCollection As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            ' The prefix and suffix checks each ask only their own collection, so a caller needs
            ' both to cover the whole screen.
            Return objPrefixSettingCollection.IsEdited()
        End Function

        ' プレフィクスエラーあり判定
        Public Shared Function IsPrefixError(ByVal objPrefixSettingCollection As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CPrefixSettingCollection) As Boolean
            Return objPrefixSettingCollection.IsError()
        End Function

        ' サフィックス編集あり判定
        Public Shared Function IsSuffixEdited(ByVal objSuffixSettingCollection As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsEdited()
        End Function

        ' サフィックスエラーあり判定
        Public Shared Function IsSuffixError(ByVal objSuffixSettingCollection As DataObjectV40.Device.AdminSetting.Permanent.Parameter.CSuffixSettingCollection) As Boolean
            Return objSuffixSettingCollection.IsError()
        End Function

        ' プレフィクス・サフィックス用リストカラムコレクション生成
        '   生成するタイミングは、各タブの初期表示時
        Public Shared Function CreateListColumns() As CListView.CListColumnCollection
            Dim objListColumnCollection As New CListView.CListColumnCollection
            With objListColumnCollection
                ' Headers are read from resource keys, and the prefix and suffix columns get equal
                ' widths.
                .Add(New CListView.CListColumn(SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
                .Add(New CListView.CListColumn(SUBITEM_PREFIX, Library.CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
                .Add(New CListView.CListColumn(SUBITEM_SUFFIX, Library.CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
            End With
            Return objListColumnCollection
        End Function

        ' プレフィクス・サフィックス用リスト桁表示リセット
        '   リセットするタイミングは、
        '       １）桁ドラッグ後
        '       ２）該当タブが選択されて表示されるとき
        Public Shared Sub ResetListColumns(ByVal objListColumnCollection As CListView.CListColumnCollection, ByVal lstView As ListView)
            Dim objListColumn As CListView.CListColumn
            With lstView
                ' ListView.Clear drops existing rows too, so the list has to be refilled after
                ' each reset.
                .Clear()
                For Each objListColumn In objListColumnCollection
                    objListColumn.AddColumn(.Columns)
                Next
            End With
        End Sub

    End Class
End Namespace

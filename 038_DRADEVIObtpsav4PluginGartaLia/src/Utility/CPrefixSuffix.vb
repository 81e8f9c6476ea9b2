Option Explicit On

Imports DC = DRADEVIO.bt.psa.v4.DataObjectV42
Imports KDC = DRADEVIO.bt.psa.v4.DataObjectV42.Device.AdminSetting.Permanent
Imports MainControl = DRADEVIO.bt.psa.v4.Plugin.GartaLia.MainControl
Imports Library = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Library
Imports P = DRADEVIO.bt.psa.v4.Plugin.GartaLia.Define

Namespace Utility
''' <summary>
''' Shared helpers for the Prefix/Suffix settings screen. It keeps no state, and the SUBITEM
''' constants fix the column index of each value in a list row.
''' </summary>
Public Class CPrefixSuffix

    ''' <summary>
    ''' ListItem の SubItem 編集モード 番号
    ''' </summary>
    Public Const SUBITEM_EDIT_MODE As Integer = 0

    ''' <summary>
    ''' ListItem の SubItem No 番号
    ''' </summary>
    Public Const SUBITEM_NUMBER As Integer = 1

    ''' <summary>
    ''' ListItem の SubItem Prefix 番号
    ''' </summary>
    Public Const SUBITEM_PREFIX As Integer = 2

    ''' <summary>
    ''' ListItem の SubItem Suffix 番号
    ''' </summary>
    Public Const SUBITEM_SUFFIX As Integer = 3

    ''' <summary>
    '''   Prefix/Suffix のバリデーションチェックを行う関数です。
    ''' </summary>
    Public Shared Function Validator(ByVal objScan As KDC.CScan, ByRef strErrorResource As String) As Boolean

        'エラーリソース変数初期化
        strErrorResource = ""

        '入力値チェック
        If (P.Validater.Execute(objScan) = False) Then
            'NG の場合

            strErrorResource = CValidateError.ToResource(P.Validater.ErrorStatus, P.Validater.ErrorFormatPatternValue)
            ' ErrorStatus and ErrorFormatPatternValue are read from the shared validator right
            ' after Execute, before any other validation call can overwrite them.
            Return False
        End If

        ' On success the error resource stays as an empty string.
        Return True

    End Function

    ''' <summary>
    ''' Prefix に編集されているかどうかを戻します。
    ''' </summary>
    ''' <param name="objPrefixSettingCollection"> Prefix コレクション </param>
    ''' <returns>編集されている場合、True。
    ''' </returns>
    Public Shared Function IsPrefixEdited(ByVal [objPrefixSettingCollection] As KDC.Parameter.CPrefixSettingCollection) As Boolean
        ' A Nothing collection throws NullReferenceException here, and the same applies to the
        ' other three checks.
        Return [objPrefixSettingCollection].IsEdited
    End Function

    ''' <summary>
    ''' Prefix にエラーが発生しているかどうかを戻します。
    ''' </summary>
    ''' <param name="objPrefixSettingCollection"> Prefix コレクション </param>
    ''' <returns>エラーが発生している場合、True。
    ''' </returns>
    Public Shared Function IsPrefixError(ByVal [objPrefixSettingCollection] As KDC.Parameter.CPrefixSettingCollection) As Boolean
        Return [objPrefixSettingCollection].IsError
    End Function

    ''' <summary>
    ''' Suffix に編集されているかどうかを戻します。
    ''' </summary>
    ''' <param name="objSuffixSettingCollection"> Suffix コレクション </param>
    ''' <returns>編集されている場合、True。
    ''' </returns>
    Public Shared Function IsSuffixEdited(ByVal [objSuffixSettingCollection] As KDC.Parameter.CSuffixSettingCollection) As Boolean
        Return [objSuffixSettingCollection].IsEdited
    End Function

    ''' <summary>
    ''' Suffix にエラーが発生しているかどうかを戻します。
    ''' </summary>
    ''' <param name="objSuffixSettingCollection"> Suffix コレクション </param>
    ''' <returns>エラーが発生している場合、True。
    ''' </returns>
    Public Shared Function IsSuffixError(ByVal [objSuffixSettingCollection] As KDC.Parameter.CSuffixSettingCollection) As Boolean
        Return [objSuffixSettingCollection].IsError
    End Function

    ''' <summary>
    ''' Prefix/Suffix リストのフォーマットを作成します。
    ''' </summary>
    ''' <returns>リストフォーマット</returns>
    Public Shared Function CreateListColumns() As MainControl.CListView.CListColumnCollection

        Dim objColumns As MainControl.CListView.CListColumnCollection

        objColumns = New MainControl.CListView.CListColumnCollection()
        With objColumns
            ' Each column index must match the SUBITEM constant used when filling the rows. The
            ' widths 65, 40, 100 and 100 give a combined width of 305.
            .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_EDIT_MODE, Library.CResource.GetResource("ListColumn_Status", "", ""), 65, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_NUMBER, Library.CResource.GetResource("ListColumn_No", "", ""), 40, HorizontalAlignment.Center, True))
            .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_PREFIX, Library.CResource.GetResource("ListColumn_Prefix", "", ""), 100, HorizontalAlignment.Left, True))
            .Add(New MainControl.CListView.CListColumn(CPrefixSuffix.SUBITEM_SUFFIX, Library.CResource.GetResource("ListColumn_Suffix", "", ""), 100, HorizontalAlignment.Left, True))
        End With

        Return objColumns

    End Function

    ''' <summary>
    ''' リストフォーマットを再設定します。
    ''' </summary>
    Public Shared Sub ResetListColumns(ByVal objListColumnCollection As MainControl.CListView.CListColumnCollection, ByVal lstView As ListView)

        Dim objCol As MainControl.CListView.CListColumn

        With lstView
            ' ListView.Clear removes the columns as well as the rows, so the list comes back empty
            ' and must be filled again after the reset.
            .Clear()
            ' Columns are added in collection order, so the order from CreateListColumns (0 to 3)
            ' becomes the display order.
            For Each objCol In objListColumnCollection
                objCol.AddColumn(.Columns)
            Next
        End With

    End Sub

End Class
End Namespace

' Holds the ordered list of item names to search for, each with a flag saying whether the item may
' be missing. StructuredText.ToArray reads it by index, so the order of AddItemName calls fixes
' the row each item gets in the result array.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLibV23.Utility.SearchItem.Info

Namespace Utility.SearchItem
Friend Class CSearchItemDataCollection
    Inherits CollectionBase

    ''' <summary>
    ''' 対象項目名の登録
    ''' </summary>
    ''' <param name="strItemName">項目名</param>
    ''' <param name="blnNULL">項目欠如可否</param>
    Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)
        Dim objSearchItemInfo As CSearchItemInfo
        '============================================
        '編集内容
        '--------------------------------------------
        '24.09.16 検索項目が複数設定されている場合に1つの情報しか
        '         取得できない問題を修正
        '============================================
        objSearchItemInfo = New CSearchItemInfo
        With objSearchItemInfo
            ' In VB a Nothing string compares equal to "", so a null name is stored as an empty
            ' string rather than as Nothing.
            If strItemName = "" Then
                .ItemName = ""
            Else
                .ItemName = strItemName
            End If
            .NULL = blnNULL
        End With
        List.Add(objSearchItemInfo)
    End Sub


    ''' <summary>
    ''' 指定インデックス要素の削除
    ''' </summary>
    ''' <param name="intIndex">削除する要素のインデックス</param>
    Friend Sub Remove(ByVal intIndex As Integer)
        ' An out-of-range index is ignored silently instead of raising an error.
        If intIndex > Me.Count - 1 Or intIndex < 0 Then
            Exit Sub
        End If
        List.RemoveAt(intIndex)
    End Sub

    ''' <summary>
    ''' Readonlyでコレクションの要素を取得
    ''' </summary>
    ''' <param name="intIndex">インデックス</param>
    Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemInfo
        Get
            ' There is no range check here, so a bad index throws from the underlying list.
            Return CType(List(intIndex), CSearchItemInfo)
        End Get
    End Property
End Class
End Namespace

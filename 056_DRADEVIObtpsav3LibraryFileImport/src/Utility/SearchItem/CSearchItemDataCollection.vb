' Keeps an ordered list of item-name entries, each flagged as allowed or not allowed to be empty.
' An entry's position in the list is the row it fills in the two-dimensional array built from
' structured text, so the order of adding fixes the row layout.
Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV31.Utility.SearchItem.Info

Namespace Utility.SearchItem
    Friend Class CSearchItemDataCollection
        Inherits CollectionBase

        '--------------------------------------------------------------------------
        '   Publicメソッド
        '--------------------------------------------------------------------------

        '追加
        Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)

            Dim objSearchItemDataInfo As New CSearchItemInfo

            'オブジェクト作成
            With objSearchItemDataInfo
                ' VB treats Nothing as equal to "", so a Nothing name is stored as an empty
                ' string.
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                .NULL = blnNULL
            End With

            List.Add(objSearchItemDataInfo)

        End Sub

        '削除
        Friend Sub Remove(ByVal intIndex As Integer)

            ' An out-of-range index, such as 3 on a two-entry list or -1, is ignored without
            ' raising an error.
            If intIndex > Count - 1 Or intIndex < 0 Then
                Return
            Else
                List.RemoveAt(intIndex)
            End If

        End Sub

        '"Item"プロパティ（インデックス指定した構造体を返す）
        Default Friend ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemInfo
            Get
                Dim ItemStructure As CSearchItemInfo
                ItemStructure = List(intIndex)
                Return ItemStructure
            End Get
        End Property

    End Class
End Namespace

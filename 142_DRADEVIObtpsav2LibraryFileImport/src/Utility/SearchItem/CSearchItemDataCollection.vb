' Holds the ordered search items that StructuredText.ToArray matches against input lines. Each
' entry pairs a label with a flag saying whether the item may be left empty, and an item's
' position is also its row in the array ToArray builds.
Imports DRADEVIO.bt.psa.v2.Library.FileImportLib.Utility.SearchItem.Info

Namespace Utility.SearchItem
    Friend Class CSearchItemDataCollection
        Inherits System.Collections.CollectionBase

#Region " Methods "

        ''' <summary>
        ''' 検索項目名追加メソッド
        ''' </summary>
        ''' <param name="strItemName">検索項目名</param>
        ''' <param name="blnNULL">Trueの場合、未入力</param>
        Friend Sub AddItemName(ByVal strItemName As String, ByVal blnNULL As Boolean)

            Dim objSearchItemInfo As New CSearchItemInfo

            With objSearchItemInfo
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                ' ToArray accepts an empty value for this item only when this flag is True.
                .NULL = blnNULL
            End With

            ' Items are appended at the end, so the order of calls fixes each item's row index.
            MyBase.List.Add(objSearchItemInfo)

        End Sub

        Friend Sub Remove(ByVal intIndex As Integer)

            ' An index outside 0 to Count - 1 is silently ignored instead of raising an error.
            If intIndex > Count - 1 Or intIndex < 0 Then
                Exit Sub
            Else
                MyBase.List.RemoveAt(intIndex)
            End If

        End Sub

#End Region

#Region " Indexer "

        ''' <summary>
        ''' 検索項目オブジェクト参照インデックス
        ''' </summary>
        ''' <param name="intIndex">インデックス</param>
        ''' <returns>検索項目オブジェクト</returns>
        Friend ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemInfo
            Get
                ' There is no range check here, so a bad index raises the underlying list's
                ' ArgumentOutOfRangeException.
                Dim objSearchItemInfo As CSearchItemInfo = CType(MyBase.List.Item(intIndex), CSearchItemInfo)

                Return objSearchItemInfo
            End Get
        End Property

#End Region

    End Class
End Namespace

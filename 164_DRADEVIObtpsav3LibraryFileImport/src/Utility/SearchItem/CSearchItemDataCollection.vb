' Holds an ordered list of search item entries; an entry's index is the row it fills in the
' matrices built by Ldif and StructuredText, so the order of AddItemName calls sets the row order.
Option Strict On
Option Explicit On

Imports DRADEVIO.bt.psa.v3.Library.FileImportLibV30.Utility.SearchItem.Info

Namespace Utility.SearchItem
Friend Class CSearchItemDataCollection
    Inherits System.Collections.CollectionBase

#Region "メソッド"

        '取得対象項目データコレクションの最後に取得対象項目データを追加する。
        Friend Sub AddItemName(ByVal strItemName As String, _
                                ByVal blnNULL As Boolean)

            Dim objSearchItemInfo As New CSearchItemInfo()
            With objSearchItemInfo
                ' A Nothing name compares equal to "" in Visual Basic, so it is stored as an empty
                ' string.
                If strItemName = "" Then
                    .ItemName = ""
                Else
                    .ItemName = strItemName
                End If
                .NULL = blnNULL
            End With
            Me.List.Add(objSearchItemInfo)

        End Sub

        '取得対象項目データコレクションの指定位置の取得対象項目データを削除する。
        Friend Sub Remove(ByVal intIndex As Integer)

            ' An index outside 0 to Count - 1 is ignored without error.
            If intIndex > Me.Count - 1 Or intIndex < 0 Then
                Exit Sub
            End If

            MyBase.List.RemoveAt(intIndex)

        End Sub

#End Region

#Region "プロパティ"
        'IndexerプロパティによるCollectionメンバの取得（読み込み）
        '取得対象項目データコレクションの指定位置から取得対象項目データを取得する。
        Friend Default ReadOnly Property Item(ByVal intIndex As Integer) As CSearchItemInfo
            Get
                ' Unlike Remove, an out-of-range index here throws from the underlying list.
                Dim objSearchItemInfo As CSearchItemInfo = _
                                                CType(List.Item(intIndex), CSearchItemInfo)
                Return objSearchItemInfo
            End Get
        End Property

#End Region

End Class
End Namespace

' Holds one search item's name and whether it may be empty.
Namespace Utility.SearchItem.Info
    ''項目検索における項目名一覧
    Friend Class CSearchItemInfo
        Friend ItemName As String '項目名
        Friend NULL As Boolean 'NULL検索可否
    End Class
End Namespace

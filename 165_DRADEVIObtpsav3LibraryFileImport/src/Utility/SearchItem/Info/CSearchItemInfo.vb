' Holds one import item's name and whether it may be empty.
Namespace Utility.SearchItem.Info

  Friend Class CSearchItemInfo
    Friend ItemName As String      '項目名
    Friend NULL As Boolean         '空白指定

  End Class

End Namespace

' Plain record pairing one search item name with its may-be-missing flag.
Namespace Utility.SearchItem.Info
Friend Class CSearchItemInfo
    Friend ItemName As String   '項目名
    Friend NULL As Boolean      '項目欠如可否
End Class
End Namespace

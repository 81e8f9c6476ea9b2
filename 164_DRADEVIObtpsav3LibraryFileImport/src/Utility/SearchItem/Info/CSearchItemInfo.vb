' Holds one requested item name and whether its value may be blank.
Option Explicit On
Option Strict On

Namespace Utility.SearchItem.Info
Friend Class CSearchItemInfo
    Friend ItemName As String            '名称
    Friend NULL As Boolean                '必須設定

End Class
End Namespace

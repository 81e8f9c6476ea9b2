' One search item: its name and whether it may be empty.
Namespace Utility.SearchItem.Info
	Friend Class CSearchItemInfo

#Region "フィールド"
		Friend ItemName As String
		Friend NULL As Boolean

#End Region
	End Class

End Namespace

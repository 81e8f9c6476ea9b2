' Pairs an item's display name with its EItems value and a column index, all fixed by the
' constructor.
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Constant.FFixed

Namespace Data.Info.Parameter
	''' <summary>
	''' 項目設定時フォーム設定情報クラス
	''' </summary>
	Friend Class CItemSetting

		''' <summary>項目名</summary>
		Friend Property Name() As String
		''' <summary>項目</summary>
		Friend Property Items() As EItems
		''' <summary>Column</summary>
		Friend Property Column() As Integer

        Friend Sub New(ByVal strName As String, ByVal enmItems As EItems, Optional ByVal intColumn As Integer = -1)
            Name = strName
            Items = enmItems
            ' Column is -1 when the caller omits it.
            Column = intColumn
        End Sub

    End Class

End Namespace

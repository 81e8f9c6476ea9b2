' Converts V612 program key entries, either singly or as a whole collection, into new V64 objects
' in source order. Each item is reset to defaults, filled by reflection from the source, and then
' given an edit flag mapped through Common.CCommon.GetEditFlag.
Namespace V612toV64.Address

	Public Class CProgramKey


#Region " Collection Convert Method "
		''' <summary>
		''' コレクションを新しいバージョンに変換する
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CProgramKeyCollection) As DataObjectV64.Device.Address.CProgramKeyCollection

			' Every source item is converted with no filtering, so counts and order match the
			' source.
			Dim destList As New DataObjectV64.Device.Address.CProgramKeyCollection

			For Each source As DataObjectV612.Device.Address.CProgramKey In sourceList
				destList.Add(Convert(source))
			Next

			Return destList

		End Function
#End Region


		''' <summary>
		''' アイテムを新しいバージョンに変換する
		''' </summary>
		''' <param name="source">変換元アイテム</param>
		''' <returns>変換後アイテム</returns>
		Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CProgramKey) As DataObjectV64.Device.Address.CProgramKey

			Dim dest As New DataObjectV64.Device.Address.CProgramKey

			''' === 初期化===
			dest.SetDefault(True)

			''' ===コピー===
			Dim objTarget As Object = dest
			' Members not set by the transfer keep the defaults applied just before it.
			CTransferByReflection.Transfer(source, objTarget)

			' EditFlag is set last so that the mapped value overrides anything the transfer
			' copied.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function


	End Class
End Namespace

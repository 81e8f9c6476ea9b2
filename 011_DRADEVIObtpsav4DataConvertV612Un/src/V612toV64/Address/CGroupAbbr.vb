' Converts V612 group address entries, either singly or as a whole collection, into new V64
' objects in source order. Each item is first reset to defaults. Then its number, name, send
' group, member number list, model and reference licence are copied, and its edit flag is mapped
' through Common.CCommon.GetEditFlag.
Namespace V612toV64.Address

	Public Class CGroupAbbr


#Region "Collection Convert Method"
		''' <summary>
		''' コレクションを新しいバージョンに変換する
		''' </summary>
		''' <param name="sourceList">変換元コレクション</param>
		''' <returns>変換後コレクション</returns>
		Public Overloads Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV64.Device.Address.CGroupAbbrCollection

			' One output item is produced per source item, and an empty source gives an empty
			' collection.
			Dim destList As New DataObjectV64.Device.Address.CGroupAbbrCollection

			For Each source As DataObjectV612.Device.Address.CGroupAbbr In sourceList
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
		Public Overloads Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV64.Device.Address.CGroupAbbr

			Dim dest As New DataObjectV64.Device.Address.CGroupAbbr

			'''=== 初期化 ===
			dest.SetDefault(True)

			'''=== コピー ===
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			' A new list replaces the default one, and each number string is added one by one, so
			' the V64 item holds its own list.
			dest.AbbrNoList = New DataObjectV64.Device.Address.Parameter.CAbbrNoList
			For Each item As String In source.AbbrNoList
				dest.AbbrNoList.Add(item)
			Next

			dest.Model = source.Model

			' All three licence fields are copied from the source, unlike CAbbr.ConvertItem, which
			' fixes usage and group number.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			' The edit flag is mapped between the two versions' enums rather than assigned
			' directly.
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function


	End Class

End Namespace

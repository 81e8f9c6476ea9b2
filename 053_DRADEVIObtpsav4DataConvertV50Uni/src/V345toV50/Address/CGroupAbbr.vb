' Converts V345 group speed-dial records into V50 records. Each record is copied member by member
' onto a defaulted V50 object, and the list overload converts every entry in order without
' filtering. The edit flag is mapped through Common.CCommon.GetEditFlag.
Namespace V345toV50.Address
	''' <summary>
	''' グループ短縮クラス
	''' </summary>
	''' <remarks>
	''' 短縮データの新旧バージョン変換処理を行う
	''' </remarks>
	Public Class CGroupAbbr

		''' <summary>
		''' リストのデータ変換を行う
		''' </summary>
		''' <param name="sourceList">対象データリスト</param>
		''' <returns>変換後のデータリスト</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV345.Device.Address.CGroupAbbrCollection) As DataObjectV50.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV50.Device.Address.CGroupAbbrCollection
			For Each source As DataObjectV345.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next

			Return destList
		End Function

		''' <summary>
		''' 単品のデータ変換を行う
		''' </summary>
		''' <param name="source">対象データ</param>
		''' <returns>変換後のデータ</returns>
		''' <remarks>データ変換を行う</remarks>
		Public Shared Function Convert(ByVal source As DataObjectV345.Device.Address.CGroupAbbr) As DataObjectV50.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV50.Device.Address.CGroupAbbr

			' Defaults are applied first, so only the members copied below differ from a default
			' V50 group.
			dest.SetDefault(True)

			With (dest)
				.GroupAbbrNo = source.GroupAbbrNo
				.Name = source.Name
				.SendGroup = source.SendGroup
				' A new list is built and filled entry by entry, so the V50 record does not share
				' the V345 list object and the order of numbers is kept.
				.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList
				For Each ListData As String In source.AbbrNoList
					.AbbrNoList.Add(ListData)
				Next
				.Model = source.Model
				' All three ReferLicence values come from the source, unlike CAbbr.ConvertItem,
				' which fixes two of them. The ReferLicence object itself is not created here, so
				' it must already exist on dest.
				.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

				'変更管理情報引き継ぎ
				.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)
			End With

			Return dest
		End Function


	End Class
End Namespace

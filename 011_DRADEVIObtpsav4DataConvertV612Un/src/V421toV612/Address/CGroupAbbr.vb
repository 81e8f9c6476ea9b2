' Converts V421 group abbreviation entries to V612 by copying fields explicitly. The collection
' overload calls the item overload once per source, in order, with no filtering. Each item starts
' from SetDefault(True) and then receives the group number, name, send group, member abbreviation
' numbers, model, ReferLicence fields and the mapped EditFlag.
Namespace V421toV612.Address
	Public Class CGroupAbbr
		''' <summary>
		''' V421のデータをV612へ変換し、格納したCollectionを返します。
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
			Dim DestList As New DataObjectV612.Device.Address.CGroupAbbrCollection
			Dim Dest As DataObjectV612.Device.Address.CGroupAbbr
			For Each Source As DataObjectV421.Device.Address.CGroupAbbr In sourceList
				DestList.Add(Convert(Source))
			Next

			'Return
			Return DestList
		End Function

		''' <summary>
		''' V421のデータをV612へ変換し、格納したクラスを返します。
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr

			'返り値インスタンス作成
			Dim Dest As New DataObjectV612.Device.Address.CGroupAbbr
			Dest.SetDefault(True)

			Dest.GroupAbbrNo = source.GroupAbbrNo
			Dest.Name = source.Name
			Dest.SendGroup = source.SendGroup

			' AbbrNoList is given a new list that receives each source number in order, so dest
			' shares no list with source, and an empty source list leaves it empty.
			Dest.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
			For Each abbrNo As String In source.AbbrNoList
				Dest.AbbrNoList.Add(abbrNo)
			Next
			Dest.Model = source.Model

			'ReferLicence
			Dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			' The ReferLicence object already on Dest is reused, and all three of its fields come
			' from source, unlike CAbbr.ConvertItem, which fixes UseReferLicence and ReferGroupNo.
			Dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			Dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			'EditFlag
			Dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			'返り値
			Return Dest

		End Function
	End Class
End Namespace

' Converts V55 group address entries to V521 by explicit field copies, for one item or a whole
' list in order, with nothing filtered and the edit flag mapped through CCommon.GetEditFlag.
Imports System
Namespace V55toV521.Address

	Public Class CGroupAbbr

		''' <summary>
		''' グループアドレス帳変換
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV55.Device.Address.CGroupAbbrCollection) As DataObjectV521.Device.Address.CGroupAbbrCollection
			Dim destList As New DataObjectV521.Device.Address.CGroupAbbrCollection()
			For Each source As DataObjectV55.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(source))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DataObjectV55.Device.Address.CGroupAbbr) As DataObjectV521.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV521.Device.Address.CGroupAbbr
			' Defaults come first; only the fields assigned below are then taken from the source.
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup
			' A fresh list replaces any default list, and the numbers are copied one by one in
			' order, so an empty source list gives an empty list.
			dest.AbbrNoList = New DataObjectV521.Device.Address.Parameter.CAbbrNoList
			For Each abbrNo As String In source.AbbrNoList
				dest.AbbrNoList.Add(abbrNo)
			Next
			dest.Model = source.Model
			' Unlike CAbbr.ConvertItem, all three licence fields come from the source and are
			' written into the ReferLicence that dest already holds.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function

	End Class

End Namespace

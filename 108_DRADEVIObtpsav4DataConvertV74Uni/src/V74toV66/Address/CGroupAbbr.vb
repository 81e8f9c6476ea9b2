' Converts V74 group address entries into V66 ones. The collection overload maps each source item
' through the item overload, in order. The item overload starts from a defaulted V66 object,
' copies the group fields and referral-licence settings, and maps the edit flag through the common
' helper.
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address
Imports DV74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Namespace V74toV66.Address
Public Class CGroupAbbr
	Public Shared Function Convert(ByVal sourceList As DV74.CGroupAbbrCollection) As CGroupAbbrCollection
		Dim ret As New CGroupAbbrCollection

		For Each source As DV74.CGroupAbbr In sourceList
			ret.Add(Convert(source))
		Next

		Return ret

	End Function

	Public Shared Function Convert(ByVal source As DV74.CGroupAbbr) As DataObjectV66.Device.Address.CGroupAbbr
		Dim ret As New DataObjectV66.Device.Address.CGroupAbbr
		ret.SetDefault(True)
		ret.GroupAbbrNo = source.GroupAbbrNo
		ret.Name = source.Name
		ret.SendGroup = source.SendGroup
		' A fresh list is built and filled string by string, so the result never shares the
		' source's list object.
		ret.AbbrNoList = New Parameter.CAbbrNoList
		For Each element As String In source.AbbrNoList
			ret.AbbrNoList.Add(element)
		Next
		ret.Model = source.Model
		ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		ret.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return ret
	End Function
End Class
End Namespace

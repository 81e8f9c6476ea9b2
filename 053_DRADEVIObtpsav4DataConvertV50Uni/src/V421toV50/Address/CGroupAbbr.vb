' Converts V4.21 group registered-address entries to V5.0 ones. The collection overload maps each
' item in order through the single-item overload, which starts from a defaulted V5.0 object,
' copies fields explicitly and maps the edit flag last.
Namespace V421toV50.Address
Public Class CGroupAbbr
	Public Shared Function Convert(ByVal sourceList As DataObjectV421.Device.Address.CGroupAbbrCollection) _
												   As DataObjectV50.Device.Address.CGroupAbbrCollection
		Dim destList As New DataObjectV50.Device.Address.CGroupAbbrCollection
		For Each item As DataObjectV421.Device.Address.CGroupAbbr In sourceList
			destList.Add(Convert(item))
		Next
		Return destList
	End Function

	Public Shared Function Convert(ByVal source As DataObjectV421.Device.Address.CGroupAbbr) _
												   As DataObjectV50.Device.Address.CGroupAbbr
		'CGroupAbbrにはCreateRow以外は無いので独自実装 

		Dim dest As New DataObjectV50.Device.Address.CGroupAbbr
		dest.SetDefault(True)

		dest.GroupAbbrNo = source.GroupAbbrNo
		dest.Name = source.Name
		dest.SendGroup = source.SendGroup

		' The member list is rebuilt as a new CAbbrNoList that holds the same number strings in
		' source order, so the result does not share the source's list object.
		dest.AbbrNoList = New DataObjectV50.Device.Address.Parameter.CAbbrNoList
		For Each item As String In source.AbbrNoList
			dest.AbbrNoList.Add(item)
		Next

		dest.Model = source.Model

		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dest

	End Function

End Class
End Namespace

' Turns V401 group abbreviation records into V53 ones, either one at a time or as a collection
' kept in source order. Each result starts from SetDefault(True), receives the source's number,
' name, send group, model and reference-licence fields, and gets its edit flag from
' Common.CCommon.GetEditFlag.
Namespace V401toV53.Address
Public Class CGroupAbbr

	Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbrCollection _
								) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

		Dim returnList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbrCollection

		For Each sourceItem As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr In sourceList
			returnList.Add(Convert(sourceItem))
		Next

		Return returnList

	End Function

	Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.CGroupAbbr _
								) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

		Dim dst = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CGroupAbbr

		dst.SetDefault(True)

		dst.GroupAbbrNo = source.GroupAbbrNo
		dst.Name = source.Name
		dst.SendGroup = source.SendGroup

		' Filled with the source's strings in order; the destination gets its own list object, and
		' an empty source gives an empty list.
		dst.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.Parameter.CAbbrNoList
		For Each dataItem As String In source.AbbrNoList
			dst.AbbrNoList.Add(dataItem)
		Next

		dst.Model = source.Model
		dst.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		dst.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		dst.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		dst.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

		Return dst

	End Function

End Class
End Namespace

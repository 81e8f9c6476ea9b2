' Converts V515s CGroupAbbr entries and lists to V74 by copying each field explicitly over V74
' defaults, with no filtering, and maps EditFlag through GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV74
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Common.CCommon
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V515stoV74.Common

Namespace V515stoV74.Address
	Public Class CGroupAbbr
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
			Dim destList As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbrCollection
			For Each item As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(item))
			Next
			Return destList
		End Function

		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.CGroupAbbr
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			' A fresh list is built and filled item by item, so the V74 entry does not share the
			' source's AbbrNoList object; an empty source list gives an empty V74 list.
			dest.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter.CAbbrNoList
			Dim item As String
			For Each item In source.AbbrNoList
				dest.AbbrNoList.Add(item)
			Next

			dest.Model = source.Model
			' All three reference licence fields are copied unchanged, unlike CAbbr.ConvertItem,
			' which forces a level-based licence with group "0".
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			dest.EditFlag = GetEditFlag(source.EditFlag)
			Return dest
		End Function
	End Class
End Namespace

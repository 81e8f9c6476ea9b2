' Converts V66 group address entries into V64 ones, singly or as a collection, by copying each
' field by hand; the collection form keeps every entry in source order.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V66toV64.Common

Namespace V66toV64.Address
	Public Class CGroupAbbr

		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbrCollection
			Dim copiedList As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbrCollection()

			For Each soruceItem As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr In sourceList
				copiedList.Add(Convert(soruceItem))
			Next

			Return copiedList
		End Function

		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbr
			Dim obj As New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.CGroupAbbr

			obj.SetDefault(True)

			obj.GroupAbbrNo = source.GroupAbbrNo
			obj.Name = source.Name
			obj.SendGroup = source.SendGroup

			' AbbrNoList is replaced with a new list before the member numbers are copied, so
			' entries set by SetDefault are dropped and the copy holds exactly the source's
			' numbers in source order.
			obj.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV64.Device.Address.Parameter.CAbbrNoList()

			For Each sAbbrNo As String In source.AbbrNoList
				obj.AbbrNoList.Add(sAbbrNo)
			Next
			obj.Model = source.Model
			' All three ReferLicence fields come from the source here, unlike CAbbr.ConvertItem,
			' which fixes two of them.
			obj.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			obj.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			obj.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			' The flag is mapped through CCommon.GetEditFlag because the V66 and V64 flag types
			' differ.
			obj.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return obj
		End Function

	End Class
End Namespace

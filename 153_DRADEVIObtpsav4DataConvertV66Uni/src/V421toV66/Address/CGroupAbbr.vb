' Converts group-address records from the 4.2.1 model to the 6.6 model. The list overload converts
' every item in order through the item overload, which starts from defaults and then copies each
' field explicitly, including the edit flag mapped by CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address

Namespace V421toV66.Address
	Public Class CGroupAbbr
		''' <summary>
		''' Convert list of software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="sourceList"></param>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbrCollection) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection
			Dim getList As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbrCollection

			For Each item As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr In sourceList
				getList.Add(Convert(item))
			Next

			Return getList
		End Function


		''' <summary>
		''' Convert software version 4.2.1Ss to version 6.6Ss luna
		''' </summary>
		''' <param name="source"></param>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr
			Dim getItem As New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.CGroupAbbr
			'Set the default value for all parameters when creating new
			getItem.SetDefault(True)

			getItem.GroupAbbrNo = source.GroupAbbrNo
			getItem.Name = source.Name
			getItem.SendGroup = source.SendGroup
			' A new member list replaces the default one, and each abbreviation number string is
			' added in source order, so duplicates are kept and an empty source list leaves it
			' empty.
			getItem.AbbrNoList = New DRADEVIO.bt.psa.v4.DataObjectV66.Device.Address.Parameter.CAbbrNoList
			For Each itemAddrNoList As String In source.AbbrNoList
				getItem.AbbrNoList.Add(itemAddrNoList)
			Next
			getItem.Model = source.Model
			' All three licence fields are copied from the source here, unlike CAbbr.ConvertItem,
			' which fixes two of them.
			getItem.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			getItem.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			getItem.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			getItem.EditFlag = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V421toV66.Common.CCommon.GetEditFlag(source.EditFlag)

			Return getItem
		End Function
	End Class
End Namespace

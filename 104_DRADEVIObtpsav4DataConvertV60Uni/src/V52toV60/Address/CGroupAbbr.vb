' Converts V52 group address entries into V60 entries; the collection overload runs the item
' overload on every entry in source order, with no filtering. Each item starts from
' SetDefault(True), copies the number, name, send group, member list, model and the three
' reference-licence values, and maps EditFlag through CCommon.GetEditFlag.
Imports DRADEVIO.bt.psa.v4.DataConvertV60
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Service.Common

Namespace V52toV60.Address
	Public Class CGroupAbbr

		''' <summary>
		''' Collection用
		''' </summary>
		Public Shared Function Convert(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection
			Dim destList As New CGroupAbbrCollection
			Dim sourceItem As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr
			For Each sourceItem In sourceList
				destList.Add(Convert(sourceItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Item用
		''' </summary>
		Public Shared Function Convert(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV52.Device.Address.CGroupAbbr) As DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr
			Dim dest As New DRADEVIO.bt.psa.v4.DataObjectV60.Device.Address.CGroupAbbr
			dest.SetDefault(True)

			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			'AbbrNoList
			dest.AbbrNoList = New CAbbrNoList
			' A new CAbbrNoList replaces the default one before the member numbers are appended in
			' source order, so an empty source list gives an empty V60 list.
			Dim srcItem As String
			For Each srcItem In source.AbbrNoList
				dest.AbbrNoList.Add(srcItem)
			Next

			'Model
			dest.Model = source.Model

			'ReferLicence
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

			'EditFlag
			dest.EditFlag = Common.CCommon.GetEditFlag(source.EditFlag)

			Return dest
		End Function


	End Class
End Namespace

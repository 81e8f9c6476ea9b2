' Builds V61 group-abbreviation objects from V74 ones. The collection overload walks the source in
' order and calls the single-item overload for each entry, so the result keeps the same count and
' order. The item overload starts from default values, copies the fields one by one, builds a
' fresh AbbrNo list and maps the edit flag through CCommon.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV61.Common

Namespace V74toV61.Address

Public Class CGroupAbbr
	''' <summary>
	''' CGroupAbbrコレクション変換処理
	''' </summary>
	''' <param name="sourceList">変換元</param>
	''' <returns></returns>
	Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As DataObjectV61.Device.Address.CGroupAbbrCollection
		Dim destList = New DataObjectV61.Device.Address.CGroupAbbrCollection()

		For Each source As DataObjectV74.Device.Address.CGroupAbbr In sourceList
			destList.Add(Convert(source))
		Next source

		Return destList
	End Function

	''' <summary>
	''' CGroupAbbr変換処理
	''' </summary>
	''' <param name="source">変換元</param>
	''' <returns></returns>
	Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV61.Device.Address.CGroupAbbr
		Dim dest = New DataObjectV61.Device.Address.CGroupAbbr()
		dest.SetDefault(True)

		dest.GroupAbbrNo = source.GroupAbbrNo
		dest.Name = source.Name
		dest.SendGroup = source.SendGroup
		' A new list is assigned instead of reusing the default one, so only the source's numbers
		' end up in it, in source order.
		dest.AbbrNoList = New DataObjectV61.Device.Address.Parameter.CAbbrNoList()

		For Each ssource As String In source.AbbrNoList
			dest.AbbrNoList.Add(ssource)
		Next

		dest.Model = source.Model
		' The referral settings are written into the existing ReferLicence object, so that object
		' must already exist on dest after SetDefault.
		dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
		dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
		dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence

		'編集区分変換
		dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
		Return dest
	End Function

End Class
End Namespace

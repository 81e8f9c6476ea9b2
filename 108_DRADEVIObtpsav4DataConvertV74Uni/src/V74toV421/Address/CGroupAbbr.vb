' Converts V74 group address entries into V421 group entries, either one at a time or for a whole
' collection converted item by item in source order. Each item starts from V421 defaults. It then
' takes the group number, name, send group, model, member abbreviation numbers and
' reference-licence settings from the source. Its edit flag is mapped last through the V421 common
' helper.
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV421.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common
Namespace V74toV421.Address
	Public Class CGroupAbbr
		''' <summary>
		''' Convert for delete dellException
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal sourceList As DataObjectV74.Device.Address.CGroupAbbrCollection) As CGroupAbbrCollection

			' The result has one entry per source entry, in the same order, and an empty source
			' gives an empty collection.
			Dim ret As New CGroupAbbrCollection()

			For Each i As DataObjectV74.Device.Address.CGroupAbbr In sourceList
				ret.Add(Convert(i))
			Next

			Return ret
		End Function

		''' <summary>
		'''  Convert for delete dellException
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function Convert(ByVal source As DataObjectV74.Device.Address.CGroupAbbr) As DataObjectV421.Device.Address.CGroupAbbr

			Dim ret As New DataObjectV421.Device.Address.CGroupAbbr()
			ret.SetDefault(True)
			ret.GroupAbbrNo = source.GroupAbbrNo
			ret.Name = source.Name
			ret.SendGroup = source.SendGroup
			' A new list is built and filled string by string, so the destination entry does not
			' hold the same list object as the source.
			ret.AbbrNoList = New DataObjectV421.Device.Address.Parameter.CAbbrNoList()

			For Each i As String In source.AbbrNoList
				ret.AbbrNoList.Add(i)
			Next

			ret.Model = source.Model

			' The reference-licence group number, level and mode all come from the source here,
			' whereas the address-entry converters force level-based access with group "0".
			ret.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			ret.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			ret.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			ret.EditFlag = CCommon.GetEditFlag(source.EditFlag)

			Return ret

		End Function

	End Class
End Namespace

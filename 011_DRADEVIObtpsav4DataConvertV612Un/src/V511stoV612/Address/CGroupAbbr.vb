Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V511stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.Address

Namespace V511stoV612.Address

	''' <summary>
	''' Convert between CGroupAbbr and CGroupAbbr
	''' </summary>
	''' <remarks></remarks>
	Public Class CGroupAbbr
		''' <summary>
		''' Create CGroupAbbr(Of CGroupAbbr) from CGroupAbbr(Of CGroupAbbr) of V511s. Transfer all of the data that is set in CGroupAbbr of V511s into CGroupAbbr.
		''' </summary>
		''' <param name="sourceList">Source collection(V511s)</param>
		''' <returns>Collection after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(sourceList As DataObjectV511s.Device.Address.CGroupAbbrCollection) As DataObjectV612.Device.Address.CGroupAbbrCollection
			' Every group is converted in source order with no filtering. An empty source gives an
			' empty collection.
			Dim destList As New DataObjectV612.Device.Address.CGroupAbbrCollection
			For Each srcItem As DataObjectV511s.Device.Address.CGroupAbbr In sourceList
				destList.Add(Convert(srcItem))
			Next
			Return destList
		End Function

		''' <summary>
		''' Convert all of the data set under CGroupAbbr of V511s to set within the CGroupAbbr of V612.
		''' </summary>
		''' <param name="source">V511s instance</param>
		''' <returns>Instance after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function Convert(source As DataObjectV511s.Device.Address.CGroupAbbr) As DataObjectV612.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV612.Device.Address.CGroupAbbr
			' Defaults are applied first; the explicit assignments below then take precedence.
			dest.SetDefault(True)
			dest.GroupAbbrNo = source.GroupAbbrNo
			dest.Name = source.Name
			dest.SendGroup = source.SendGroup

			'Convert CAbbrNoList(string) by For Each for CAbbrNoList
			dest.AbbrNoList = New DataObjectV612.Device.Address.Parameter.CAbbrNoList
			' A new list is filled item by item, so the result does not share the source list.
			' Order and duplicates are kept.
			For Each strItem As String In source.AbbrNoList
				dest.AbbrNoList.Add(strItem)
			Next

			dest.Model = source.Model
			' All three ReferLicence values are copied from the source, unlike address entries,
			' where the usage and group number are fixed.
			dest.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
			dest.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
			dest.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
			' EditFlag is mapped because the two versions use different enum types.
			dest.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			Return dest
		End Function

	End Class

End Namespace

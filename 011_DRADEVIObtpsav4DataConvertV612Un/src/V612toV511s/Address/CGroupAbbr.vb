Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V612toV511s.Common
Namespace V612toV511s.Address
	''' <summary> 
	''' Class for CGroupAbbr conversion from Type string DataObjectV612.Device.Address.CGroupAbbr 
	''' To DataObjectV511s.Device.Address.CGroupAbbr
	''' </summary>
	Public Class CGroupAbbr
		''' <summary>
		''' Convert to CGroupAbbrCollection object from CGroupAbbrCollection
		''' </summary>
		''' <param name="sourceList">Source of CGroupAbbrCollection</param>
		''' <returns>Dest of CGroupAbbrCollection </returns>
		Public Shared Function Convert(ByVal sourceList As DataObjectV612.Device.Address.CGroupAbbrCollection) As DataObjectV511s.Device.Address.CGroupAbbrCollection
			' Converts every group with no filtering, keeping the source order.
			Dim listTemp = New DataObjectV511s.Device.Address.CGroupAbbrCollection()
			For Each itemSource As DataObjectV612.Device.Address.CGroupAbbr In sourceList
				listTemp.Add(Convert(itemSource))
			Next
			'Result
			Return listTemp
		End Function
		''' <summary>
		''' Convert to CGroupAbbr object from CGroupAbbr
		''' </summary>
		''' <param name="source">Source of CGroupAbbr</param>
		''' <returns>Dest of CGroupAbbr </returns>
		Public Shared Function Convert(ByVal source As DataObjectV612.Device.Address.CGroupAbbr) As DataObjectV511s.Device.Address.CGroupAbbr
			Dim dest As New DataObjectV511s.Device.Address.CGroupAbbr
			' Defaults are set first, so members not assigned below keep their default values.
			dest.SetDefault(True)
			With dest
				.GroupAbbrNo = source.GroupAbbrNo
				.Name = source.Name
				.SendGroup = source.SendGroup
				' A new list is filled item by item, so the result does not share the source list
				' object.
				.AbbrNoList = New DataObjectV511s.Device.Address.Parameter.CAbbrNoList
				For Each itemData As String In source.AbbrNoList
					.AbbrNoList.Add(itemData)
				Next
				.Model = source.Model
				' Unlike CAbbr, all three licence fields are taken from the source as they stand.
				.ReferLicence.ReferGroupNo = source.ReferLicence.ReferGroupNo
				.ReferLicence.ReferPossibleLevel = source.ReferLicence.ReferPossibleLevel
				.ReferLicence.UseReferLicence = source.ReferLicence.UseReferLicence
				.EditFlag = CCommon.GetEditFlag(source.EditFlag)
			End With
			Return dest
		End Function
	End Class
End Namespace

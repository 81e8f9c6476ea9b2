Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V511stoV612.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter

Namespace V511stoV612.Admin

	''' <summary>
	''' Convert between CIPFiltering and CIPFiltering
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' Convert an item of V511s to an item of V612
		''' </summary>
		''' <param name="source">Source instance(V511s)</param>
		''' <param name="dest">Import instance(V612)</param>
		''' <returns>The instance after conversion with V612</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(source As DataObjectV511s.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering
			Dim intCnt As Integer = 0

			'Create a dest for preventing the exception of null
			If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering()
			' Both lists are appended to, not cleared, so entries already in a passed-in dest are
			' kept ahead of the converted ones. source, source.Admission and source.Rejection must
			' not be Nothing.
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Source order is kept, so the range at position n in the source ends up at
					' position n after any existing entries.
					For intCnt = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCnt)))
					Next
				End With

				' Rejection is filled the same way as Admission. The two lists stay separate and
				' are never merged.
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCnt = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCnt)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Convert an item of CFilteringAddressRange 
		''' </summary>
		''' <param name="sourceList"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function ConvertList(sourceList As DRADEVIO.bt.psa.v4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' A new range object is built for every entry, so the V612 list never holds V511s
			' instances.
			Dim destItem As New DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()
			With destItem
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destItem
		End Function

	End Class

End Namespace

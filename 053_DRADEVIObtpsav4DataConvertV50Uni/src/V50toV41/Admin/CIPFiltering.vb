' Converts V50 IP filtering settings to V41. ConvertItem copies the enable flags of the admission
' and rejection sections and maps each of their address ranges through ConvertList, which copies
' index, start and end address into a new V41 range.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.Common
Imports V50Common = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV41.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network


Namespace V50toV41.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering
			Dim i As Integer = 0
			' When dest is Nothing, a new object is created, and the ByRef parameter hands it back
			' besides the return value.
			If dest Is Nothing Then
				dest = New DataObjectV41.Device.AdminSetting.Network.CIPFiltering
			End If
			With dest
				'IPアドレス
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended, not replaced, so a dest passed in with existing ranges
					' keeps them and gains the source ranges after them. An empty source list adds
					' nothing.
					For i = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))
					Next
				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For i = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))
					Next
				End With
			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destList As New DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destList
		End Function


	End Class
End Namespace

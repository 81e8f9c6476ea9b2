' Converts V322 IP filtering settings to V53, carrying over the enabled state and the address
' ranges of both the admission and the rejection lists. ConvertList builds one new V53 range for
' each source range.
Imports System
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V322toV53.Common

Namespace V322toV53.Admin
	Public Class CIPFiltering
		''' <summary>
		''' When dest is Nothing, a new object is created and handed back through the ByRef
		''' argument.
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV322.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DataObjectV53.Device.AdminSetting.Network.CIPFiltering

			Dim intIndex As Integer = 0

			If dest Is Nothing Then
				dest = New DataObjectV53.Device.AdminSetting.Network.CIPFiltering()
			End If

			With dest

				' 許可設定フィルタリング用
				' Admission setting filtering
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are added after whatever dest's list already holds, and nothing is
					' cleared first. An empty source list adds nothing.
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
					Next

				End With


				' 拒否設定フィルタリング用
				' Rejection setting Filtering
				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
					Next
				End With

			End With

			Return dest
		End Function

		Public Shared Function ConvertList(ByVal source As DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' A new object is created on every call, so each call returns a separate range with
			' Index, StartAddress and EndAddress copied.
			Dim dest As New DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange()

			With dest
				.Index = source.Index
				.StartAddress = source.StartAddress
				.EndAddress = source.EndAddress
			End With

			Return dest
		End Function
	End Class
End Namespace

Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV72.Device.AdminSetting.Network.Parameter
Namespace V64toV72.Admin
	Public Class CIPFiltering

#Region "Function"

		''' <summary>
		''' Convert PSA64 object to PSA72 object.
		''' </summary>
		''' <param name="source">PSA64 object to convert.</param>
		''' <param name="dest">PSA72 object to pass result.</param>
		''' <returns>dest object.</returns>
		Public Shared Function ConvertItem(source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering,
										   ByRef dest As DataObjectV72.Device.AdminSetting.Network.CIPFiltering _
										   ) As DataObjectV72.Device.AdminSetting.Network.CIPFiltering

			' One counter is shared by both loops. Each For resets it to 0.
			Dim intIndex As Integer = 0

			' create dest object if arg dest is null.
			If dest Is Nothing Then
				' dest is ByRef, so the caller's Nothing variable receives this new object.
				dest = New DataObjectV72.Device.AdminSetting.Network.CIPFiltering
			End If

			' Admission and Rejection are written into, not created, so they must already exist on
			' dest.
			With dest
				'Admission
				With .Admission
					.IsEnable = source.Admission.IsEnable
					For intIndex = 0 To source.Admission.AddressRangeList.Count - 1
						' Ranges are appended, not replacing what is there. A dest that already
						' holds ranges keeps them and gets the source ranges added after them. An
						' empty source list adds nothing.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intIndex)))
					Next
				End With

				'Rejection
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intIndex = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intIndex)))
					Next
				End With
			End With

			Return dest

		End Function

		''' <summary>
		''' Convert PSA64 list object to PSA72 list object.
		''' </summary>
		''' <param name="sourceList">PSA64 list object to convert.</param>
		''' <returns>PSA72 list object.</returns>
		Public Shared Function ConvertList(sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
										   ) As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Only Index, StartAddress and EndAddress are copied. The source Index is kept as it
			' is and is not renumbered.
			Return New DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange() With {
				.Index = sourceList.Index,
				.StartAddress = sourceList.StartAddress,
				.EndAddress = sourceList.EndAddress
			}

		End Function

#End Region

	End Class '/* /* CIPFiltering */ */
End Namespace '/* /* DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V64toV72.Admin */ */

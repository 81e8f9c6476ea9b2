' Converts IP filtering settings from V345 to V612. ConvertItem copies the enable flag of the
' admission and rejection sections. It then rebuilds each section's address ranges by calling
' ConvertList once per range, in index order.
Namespace V345toV612.Admin

	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DataObjectV612.Device.AdminSetting.Network.CIPFiltering

			Dim i As Integer = 0

			' dest is ByRef, so a caller passing a variable that holds Nothing receives the newly
			' created object.
			If dest Is Nothing Then dest = New DataObjectV612.Device.AdminSetting.Network.CIPFiltering()

			With dest

				With .Admission

					.IsEnable = source.Admission.IsEnable

					'destキャスト対応
					For i = 0 To source.Admission.AddressRangeList.Count - 1

						' Converted ranges are appended to dest's existing list, so a reused dest
						' keeps any ranges it already had. An empty source list adds nothing.
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(i)))

					Next

				End With

				With .Rejection

					.IsEnable = source.Rejection.IsEnable

					'destキャスト対応
					For i = 0 To source.Rejection.AddressRangeList.Count - 1

						' The rejection ranges follow the same rule: they are appended, never
						' replaced.
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(i)))

					Next

				End With
			End With

			Return dest

		End Function

		Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' Each call returns a new range object, and only Index, StartAddress and EndAddress
			' are set from the source.
			Dim objFilteringAddressRange As New DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With objFilteringAddressRange
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return objFilteringAddressRange

		End Function

	End Class

End Namespace

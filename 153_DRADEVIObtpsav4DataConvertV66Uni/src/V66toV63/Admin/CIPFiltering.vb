' Converts IP filtering settings from DataObjectV66 to DataObjectV63. ConvertItem copies the
' enable flags for the admission and rejection lists and passes each address range through
' ConvertList, which builds a new V63 range.
Namespace V66toV63.Admin
	Public Class CIPFiltering

		''' <summary>
		''' Conversion to CIPFiltering (UnityV66 -> UnityV63)
		''' </summary>
		''' <param name="source">UnityV66</param>
		''' <param name="dest">UnityV63</param>
		''' <returns>Network Setting(UnityV63)</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DataObjectV66.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV63.Device.AdminSetting.Network.CIPFiltering) As DataObjectV63.Device.AdminSetting.Network.CIPFiltering
			Dim idx As Integer = 0

			' dest is ByRef, so a variable holding Nothing receives the newly created object.
			If dest Is Nothing Then
				dest = New DataObjectV63.Device.AdminSetting.Network.CIPFiltering
			End If

			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable

					' Ranges are appended to dest's existing list. With a dest passed in, entries
					' already present stay and the converted ones follow them. An empty source
					' list adds nothing.
					For idx = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(idx)))
					Next
				End With

				With .Rejection
					.IsEnable = source.Rejection.IsEnable

					For idx = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(idx)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Conversion to CFilteringAddressRange(UnityV66 -> UnityV63)
		''' </summary>
		''' <param name="sourceList">Source list(UnityV66)</param>
        ''' <returns>Destination list(UnityV63)</returns>
        ''' <remarks>UnityV66 -> UnityV63</remarks>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
						As DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' A new range is built on each call, holding the source's Index, StartAddress and
			' EndAddress.
			Dim destList As New DataObjectV63.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With

			Return destList
		End Function

	End Class
End Namespace

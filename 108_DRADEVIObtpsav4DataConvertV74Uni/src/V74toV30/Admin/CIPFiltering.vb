' Copies IP filtering settings from the V74 model to the V30 model by direct assignment.
' ConvertItem copies the enable flag of the admission and rejection rules and converts each
' address range with ConvertList.
Imports DataObjectV74 = DRADEVIO.bt.psa.v4.DataObjectV74
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Namespace V74toV30.Admin
	Public Class CIPFiltering
#Region "ConvertItem"

		''' <summary>
		'''	 Convert CIPFiltering item
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataObjectV74.Device.AdminSetting.Network.CIPFiltering _
										   , ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
										   ) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			Dim intCount As Integer = 0
			' A Nothing destination is replaced with a new object, and because dest is ByRef the
			' caller's variable also receives it.
			If dest Is Nothing Then
				dest = New DataObjectV30.Device.AdminSetting.Network.CIPFiltering
			End If
			With dest
				With .Admission
					.IsEnable = source.Admission.IsEnable
					' Ranges are appended, not substituted: an existing dest keeps any ranges it
					' already holds. An empty source list runs the loop zero times.
					For intCount = 0 To source.Admission.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Admission.AddressRangeList(intCount)))
					Next
				End With
				With .Rejection
					.IsEnable = source.Rejection.IsEnable
					For intCount = 0 To source.Rejection.AddressRangeList.Count - 1
						.AddressRangeList.Add(ConvertList(source.Rejection.AddressRangeList(intCount)))
					Next
				End With
			End With
			Return dest
		End Function

		''' <summary>
		''' Converts one address range; the name notwithstanding, it handles a single range, copying
		''' Index, StartAddress and EndAddress into a new V30 object.
		''' </summary>
		Public Shared Function ConvertList(ByVal sourceList As DataObjectV74.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Dim destList As New DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			With destList
				.Index = sourceList.Index
				.StartAddress = sourceList.StartAddress
				.EndAddress = sourceList.EndAddress
			End With
			Return destList
		End Function

#End Region

	End Class
End Namespace

' Converts IP filtering settings and filtering address ranges from V23 to V66 in two steps through
' V30 objects, returning whatever the V30toV66 stage produces.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V23toV66.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.CIPFiltering
			' Intermediate V30 CIPFiltering built from source, with Nothing as the first stage's
			' destination.
			Dim objDeviceControl As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

			'V2→V3
			objDeviceControl = V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

			'V3→V4
			Return V30toV66.Admin.CIPFiltering.ConvertItem(objDeviceControl, dest)

		End Function

		''' <summary>
		''' Takes no destination: the returned address range object is whatever V30toV66.ConvertList
		''' builds from the V30 range.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV66.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objFilteringAddressRange As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			'V2→V3
			objFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(source)

			'V3→V4
			Return V30toV66.Admin.CIPFiltering.ConvertList(objFilteringAddressRange)

		End Function

	End Class
End Namespace

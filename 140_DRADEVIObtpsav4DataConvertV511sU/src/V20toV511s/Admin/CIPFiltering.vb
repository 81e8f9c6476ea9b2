' Converts V20 IP filtering settings and filtering address ranges to V511s by nesting the
' V20-to-V23, V23-to-V30 and V30-to-V511s converters, with the innermost call running first.
Namespace V20toV511s.Admin
	Public Class CIPFiltering

		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering) As V4.DataObjectV511s.Device.AdminSetting.Network.CIPFiltering
			Dim obj0 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
			Dim obj1 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
			' The V23 and V30 steps are given Nothing as their destination, and the caller's dest
			' is passed only to the final V30-to-V511s step.
			Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, obj0), obj1), dest)
		End Function

		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V4.DataObjectV511s.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Address ranges follow the same three-step chain, and each step takes only the
			' previous step's returned value.
			Return V4.DataConvertV511s.UnityToUnity.V30toV511s.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
		End Function

	End Class
End Namespace

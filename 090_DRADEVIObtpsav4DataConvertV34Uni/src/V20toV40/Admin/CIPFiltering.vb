' Converts v20 IP-filtering settings and their filtering address ranges to v40 by passing them
' through the v23 and v30 converters in turn. Both methods follow the same fixed order, each step
' consuming the type the previous one produced, and neither keeps any state.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.Diag
Imports V20Convert = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports V2Network = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V23Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports V30Network = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports V30Convert = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity
Imports V40Network = DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Namespace V20toV40.Admin

	Public Class CIPFiltering

		''' <summary>
		''' Convert item (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertItem(source As V2Network.CIPFiltering,
			ByRef dest As V40Network.CIPFiltering) As V40Network.CIPFiltering

			' v20->v23
			Dim objV23 As V23.CIPFiltering = Nothing
			' Starting from a Nothing v23 target, the v20->v23 converter supplies the object; its
			' return value, not objV23, is what is carried forward.
			Dim contV23 As V23.CIPFiltering = V20Convert.Admin.CIPFiltering.ConvertItem(source, objV23)

			' v23->v30
			Dim objV30 As V30.CIPFiltering = Nothing
			' The v30 intermediate is built the same way and is only passed on to the v30->v40
			' step, which is the one call that receives the caller's dest.
			Dim contV30 As V30.CIPFiltering = V23Convert.Admin.CIPFiltering.ConvertItem(contV23, objV30)

			' v30->v40
			Return V30Convert.Admin.CIPFiltering.ConvertItem(contV30, dest)

		End Function

		''' <summary>
		''' Convert list (v20->v40)
		''' </summary>
		Overloads Public Shared Function ConvertList(source As V2Network.Parameter.CFilteringAddressRange) As V40Network.Parameter.CFilteringAddressRange

			' v20->v30
			Dim objV30 As V30Network.Parameter.CFilteringAddressRange =
			    V23Convert.Admin.CIPFiltering.ConvertList(V20Convert.Admin.CIPFiltering.ConvertList(source))

			' v30->v40
			Return V30Convert.Admin.CIPFiltering.ConvertList(objV30)
		End Function

	End Class
End Namespace

' Converts v2 network IP filtering settings and their filtering address ranges into V34 objects by
' nesting three converters, oldest first: V20toV23, V23toV30 and V30toV34. Each stage feeds its
' result straight to the next, so whatever an earlier stage returns, including Nothing, is what
' the later stage receives.
Imports SOURCEPARAM = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Imports DESTPARAM = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DEST = DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports SOURCE = DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network

Namespace V20toV34.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
			' Only the V30toV34 stage sees the caller's dest; the first two are given Nothing, and
			' their results serve only as input.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

		End Function

		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' Address ranges take no destination at any stage, so each stage's return value is the
			' only output carried forward.
			Return DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

		End Function
	End Class
End Namespace

' Converts IP filtering settings from V30 to V20 data objects by chaining two converters. The v4
' V30toV23 converter produces an intermediate V23 object, and the v2 V23toV20 converter turns that
' into the V20 result. The intermediate object exists only inside each method.
Namespace V30toV20.Admin
Public Class CIPFiltering
	Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
		Dim v23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
		' Nothing is passed as the V23 destination, so the first step never receives an existing
		' object to fill.
		v23Ret = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, v23Dest)
		' dest is forwarded ByRef, so any object the V23toV20 step assigns to it reaches the
		' caller as well as being returned.
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(v23Ret, dest)
		Return ret
	End Function

	Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
		Dim v23Ret As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
		ret = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(v23Ret)
		Return ret
	End Function

End Class
End Namespace

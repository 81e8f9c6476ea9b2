' Converts IP filtering settings and their address ranges from v2 to V53 through the V20toV23,
' V23toV30 and V30toV53 converters, in that order.
Imports DRADEVIO.bt.psa.v2.DataConvertV23

Namespace V20toV53.Admin

	''' <summary>
	''' Shared, stateless conversions with no app option.
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' IP フィルタリング データアイテムの変換
		''' </summary>
		''' <param name="source">変換元データアイテム</param>
		''' <param name="dest">変換先データアイテム</param>
		''' <returns>変換先データアイテム</returns>
		''' <remarks></remarks>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			' The intermediate conversions get Nothing as dest, and the caller's dest is passed
			' only to the V30toV53 step.
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
		End Function

		''' <summary>
		''' Converts an address-range value through the same three steps; there is no destination
		''' parameter, so the V30toV53 result is returned as is.
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			Return DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
		End Function

	End Class
End Namespace

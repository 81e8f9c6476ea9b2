' Converts network IP-filtering settings and their address-range data from V30 to V20 by passing
' them through the V23 model. The V30-to-V23 converter runs first, then the V23-to-V20 converter.
' The class holds no state.
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v4.DataObjectV40


Namespace V30toV20.Admin
	Public Class CIPFiltering

		''' <summary>
		''' Convert CIPFiltering to V20 CIPFiltering
		''' </summary>
		''' <param name="source">V30 CIPFiltering</param>
		''' <param name="dest">V20 CIPFiltering</param>
		''' <returns>V20 CIPFiltering</returns>
		Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
								  , ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
								  ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

			Dim tempSource As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
			' Starting the V23 target as Nothing makes the first hop produce its own intermediate
			' object, which keeps the caller's V20 dest away from it.
			Dim tempDest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

			Dim tempValue As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(tempSource, tempDest)

			' dest is passed ByRef to the final hop, so that converter can fill the caller's
			' object or replace it.
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(tempValue, dest)

		End Function

		''' <summary>
		''' Convert CFilteringAddressRange 
		''' </summary>
		''' <param name="sourceList">V30 CFilteringAddressRange list</param>
		''' <returns>V20 CFilteringAddressRange list</returns>
		Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
				As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

			' The address ranges follow the same two hops, and the V20 value returned is the one
			' the V23-to-V20 ConvertList builds.
			Dim tempList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
			Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tempList)

		End Function

	End Class
End Namespace

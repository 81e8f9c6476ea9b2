' Converts IP filtering settings and their address-range lists from V23 to V521. Each value passes
' through the V23-to-V30 converter and then the V30-to-V521 converter, and nothing is stored
' between calls.
Imports DataV23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DataV30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DataV52 = DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Network
Imports V23toV30Convert = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering
Imports V30toV52Convert = DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V30toV521.Admin.CIPFiltering

Namespace V23toV521.Admin
	''' <summary>
	''' Class Name	: DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity.V23toV521.Admin.CIPFiltering
	''' 
	''' Encoding	: UTF-8
	''' </summary>
	Public Class CIPFiltering
		''' <summary>
		''' Convert Item IP Fintering
		''' </summary>
		Public Shared Function ConvertItem(ByVal source As DataV23.CIPFiltering, ByRef dest As DataV52.CIPFiltering) As DataV52.CIPFiltering
			Dim otempV23 As DataV23.CIPFiltering = source
			Dim otempV30 As DataV30.CIPFiltering

			' No V30 destination is supplied, so the intermediate comes only from this converter's
			' return value.
			otempV30 = V23toV30Convert.ConvertItem(otempV23, Nothing)

			' dest is forwarded ByRef unchanged, so the second step alone decides what the
			' caller's variable holds afterwards.
			Return V30toV52Convert.ConvertItem(otempV30, dest)

		End Function

		''' <summary>
		''' Convert List IP Fintering
		''' </summary>
		Public Shared Function ConvertList(ByVal source As DataV23.Parameter.CFilteringAddressRange) As DataV52.Parameter.CFilteringAddressRange
			Dim tempV30 As DataV30.Parameter.CFilteringAddressRange
			Dim dataV52 As DataV52.Parameter.CFilteringAddressRange

			' The range list takes the same two hops as the item and shares no object with
			' ConvertItem.
			tempV30 = V23toV30Convert.ConvertList(source)
			dataV52 = V30toV52Convert.ConvertList(tempV30)

			Return dataV52

		End Function
	End Class
End Namespace

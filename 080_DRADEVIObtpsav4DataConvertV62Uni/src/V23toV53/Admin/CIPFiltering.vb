' Converts IP filtering settings and filtering address ranges from V23 to V53 in two steps. The
' V23toV30 converter in v3.DataConvertV30 runs first, and its V30 output is handed to the V30toV53
' converter in DataConvertV62. The V30 objects exist only between the two calls.
Namespace V23toV53.Admin
	Public Class CIPFiltering
		''' <summary>
		''' CIPFiltering
		''' </summary>
		''' <param name="source"></param>
		''' <param name="dest"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
			' The first stage receives Nothing as its destination and only its returned V30 object
			' is used. The caller's dest goes to the V53 stage alone.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function
		''' <summary>
		''' CFilteringAddressRange
		''' </summary>
		''' <param name="source"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Overloads Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
			' No destination is involved at either stage. A new V53 range comes from converting
			' the V30 range built by the inner call.
			Return DataConvertV62.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
		End Function
	End Class
End Namespace

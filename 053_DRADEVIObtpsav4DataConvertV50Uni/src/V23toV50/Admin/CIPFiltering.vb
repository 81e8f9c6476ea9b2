' Converts V23 IP filtering settings to V50 by chaining the v3 V23toV30 converter into the v4
' V30toV50 converter. Each call creates a throwaway V30 intermediate.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V23toV50.Admin
	Public Class CIPFiltering
        ''' <summary>
        ''' Nothing is passed as the V30 destination, so the V30 result is whatever the first hop
        ''' returns. Only the V50 step receives the caller's ByRef dest.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
		End Function

        ''' <summary>
        ''' The address range list takes no destination; each hop returns a fresh list.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source))
		End Function
	End Class
End Namespace

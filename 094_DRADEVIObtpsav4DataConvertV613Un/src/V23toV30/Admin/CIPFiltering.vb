' Forwards version 2.3 IP filtering settings and address ranges to the 3.0 library's V23toV30
' converter in one step, adding no mapping of its own.
Imports BRIBERIA = DRADEVIO.bt.psa

Namespace V23toV30.Admin
	Public Class CIPFiltering
		Public Shared Function ConvertItem(ByVal source As BRIBERIA.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As BRIBERIA.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As BRIBERIA.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
		End Function

        ''' <summary>
        ''' There is no destination parameter, so the 3.0 range is whatever the callee returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As BRIBERIA.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As BRIBERIA.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return BRIBERIA.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace

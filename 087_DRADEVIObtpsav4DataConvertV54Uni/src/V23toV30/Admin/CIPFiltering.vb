Namespace V23toV30.Admin
    ''' <summary>
    ''' Class define function for converting IP filtering information
    ''' to v30
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' This class is a pass-through to the v3.0 library's IP-filtering converter. The ByRef
            ' dest is handed on, so the result is whatever that converter produces.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Convert from v23 to v30
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The returned range is exactly what the v3.0 converter returns.
            Return bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace

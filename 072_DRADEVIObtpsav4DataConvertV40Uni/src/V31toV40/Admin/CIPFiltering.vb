
' Both entry points nest the V31toV32 call inside the V32toV40 call. ConvertItem gives the inner
' call Nothing and passes only its own ByRef dest to the outer call, returning the outer result.
Namespace V31toV40.Admin
    ''' <summary>
    ''' V3.1 data reaches V4.0 through V3.2: the v3 DataConvertV32 V31toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The address-range conversion has no destination argument. The result is whatever the
        ''' outer stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace

' Each call nests a V30toV32 conversion inside the matching V32toV40 one. The inner call is always
' given Nothing as its destination, so the V3.2 object stays internal, and only the caller's dest
' reaches the outer stage.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter

Namespace V30toV40.Admin
    ''' <summary>
    ''' V3.0 data reaches V4.0 through V3.2: the v3 DataConvertV32 V30toV32 step, then this part's V32toV40 step.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' The address-range list follows the same two-stage path but takes no destination
        ''' argument. Its result is whatever the V32toV40 stage returns.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace

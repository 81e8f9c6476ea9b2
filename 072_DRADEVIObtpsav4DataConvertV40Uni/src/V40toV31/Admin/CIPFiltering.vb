' Converts V4.0 IP filtering settings and the filtering address-range parameter to V3.1 in two
' steps: this part's V40toV32 converter, then the v3 V32toV31 converter. The V3.2 value exists
' only as an argument between the two calls. No checks are made here.
Imports DataObjectV40 = DRADEVIO.bt.psa.v4.DataObjectV40
Imports DataObjectV31 = DRADEVIO.bt.psa.v3.DataObjectV31
Imports DataConvertV40 = DRADEVIO.bt.psa.v4.DataConvertV40

Namespace V40toV31.Admin
    ''' <summary>
    ''' V4.0 data reaches V3.1 through V3.2: this part's V40toV32 step, then the v3 DataConvertV32 V32toV31 step.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The first step gets Nothing as its destination. The caller's dest is handed to the
        ''' V32toV31 step alone.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV31.Device.AdminSetting.Network.CIPFiltering) As DataObjectV31.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        ''' <summary>
        ''' Takes no destination. The address range returned is built by the V32toV31 ConvertList.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V32toV31.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V40toV32.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace

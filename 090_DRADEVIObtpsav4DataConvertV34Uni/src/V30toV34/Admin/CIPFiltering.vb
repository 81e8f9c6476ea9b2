' Converts V3.0 IP-filtering settings and address ranges to their V3.4 forms by feeding each
' V30toV40 result straight into the matching V40toV34 method. The unqualified V3.4 types come from
' the imported DataObjectV34 namespaces.
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter

Namespace V30toV34.Admin
    ''' <summary>
    ''' V3.0 data reaches V3.4 through V4.0: the V30toV40 step, then this part's V40toV34 step.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            ' The V4.0 step gets Nothing as its destination, so only the V40toV34 step uses dest.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            ' There is no destination parameter; the range returned by the second step is the
            ' result.
            Return DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V40toV34.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(source))
        End Function
    End Class
End Namespace

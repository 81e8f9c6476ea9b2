' Forwards IP filtering conversions from V32 to V40 objects to the same-named DataConvertV40 class
' and returns its result as is.
Option Explicit On

Namespace V32toV40.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The call uses its full namespace because a bare CIPFiltering here would bind to this
            ' class and call itself without end.
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V32toV40.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class

End Namespace

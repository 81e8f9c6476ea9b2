' Converts 5.4 IP-filtering settings and address-range lists to version 2.3 by way of version 3.0.
' The V54toV30 converter runs first, and the v3 library's V30toV23 converter produces the result
' that is returned.
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V54toV23.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V54.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V23.Device.AdminSetting.Network.CIPFiltering) As V23.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate 3.0 object is created fresh; only the second stage receives dest.
            Dim io As V30.Device.AdminSetting.Network.CIPFiltering = UnityToUnity.V54toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(io, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As V54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim io As V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = UnityToUnity.V54toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(io)
        End Function

    End Class


End Namespace

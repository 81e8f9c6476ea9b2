' Converts IP filtering settings and address-range lists from V23 to V401. Each conversion is
' chained through the V30 form, with no state kept between calls.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4

Namespace V23toV401.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem(ByVal source As DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV401.Device.AdminSetting.Network.CIPFiltering) As DataObjectV401.Device.AdminSetting.Network.CIPFiltering
        Dim _V30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Dim _V34 As DataObjectV401.Device.AdminSetting.Network.CIPFiltering

        ' The V30 intermediate is built without a destination, and dest is passed only to the
        ' V30toV401 step.
        _V30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        _V34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CIPFiltering.ConvertItem(_V30, dest)

        Return (_V34)
    End Function

    Public Shared Function ConvertList(ByVal source As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _V30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim _V34 As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' ConvertList takes no destination: both steps build new range objects, and the second
        ' result is returned.
        _V30 = DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        _V34 = DataConvertV345.UnityToUnity.V30toV401.Admin.CIPFiltering.ConvertList(_V30)

        Return (_V34)
    End Function

End Class

End Namespace

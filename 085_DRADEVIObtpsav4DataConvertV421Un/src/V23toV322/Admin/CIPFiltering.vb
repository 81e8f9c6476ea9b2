' Converts IP filtering settings and filtering address ranges from V23 to V322 in two hops, first
' V23 to V40 and then V40 to V322. The shared methods keep no state between them.
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV40.Admin

Namespace V23toV322.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As _
        DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network. _
        CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322. _
        Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa. _
    v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering

        Dim sv As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting. _
            Network.CIPFiltering = source
        ' The first hop gets Nothing as its destination, so the intermediate V40 object is taken
        ' from its return value. Only the caller's dest reaches the second hop, which produces the
        ' returned V322 object.
        Dim desttmp As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting. _
            Network.CIPFiltering = Nothing
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting. _
            Network.CIPFiltering

        result = V23toV40.Admin.CIPFiltering.ConvertItem(sv, desttmp)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322.Device. _
            AdminSetting.Network.CIPFiltering = V40toV322.Admin. _
            CIPFiltering.ConvertItem(result, dest)

        Return returnValue
    End Function

    Public Shared Function ConvertList(ByVal source As _
        DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network. _
        Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4. _
        DataObjectV322.Device.AdminSetting.Network.Parameter. _
        CFilteringAddressRange

        ' Neither hop takes a destination argument for address ranges, so each stage builds its
        ' result from its input alone. The V322 range is whatever the second stage returns.
        Dim result As DRADEVIO.bt.psa.v4.DataObjectV40.Device. _
            AdminSetting.Network.Parameter.CFilteringAddressRange = _
            V23toV40.Admin.CIPFiltering.ConvertList(source)

        Dim returnValue As DRADEVIO.bt.psa.v4.DataObjectV322. _
            Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
            V40toV322.Admin.CIPFiltering.ConvertList(result)

        Return returnValue

    End Function
End Class
End Namespace

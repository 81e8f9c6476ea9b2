' Converts v4.01 IP filtering settings and their address-range parameter to the v2.3 model through
' two existing converters, v4.01 to v3.0 and then v3.0 to v2.3, with no mapping of its own.
Option Strict Off

Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Namespace V401toV23.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The first stage gets Nothing as its destination, so it creates the intermediate v3.0
            ' object, which is dropped after the second stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Address ranges follow the same two-stage chain, with no destination at either stage.
            Return DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV345.UnityToUnity.V401toV30.Admin.CIPFiltering.ConvertList(sourceList))

        End Function

    End Class
End Namespace

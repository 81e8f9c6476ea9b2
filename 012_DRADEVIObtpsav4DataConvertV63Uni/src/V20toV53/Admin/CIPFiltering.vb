' Upgrades network IP filtering settings from V2.0 to V5.3 through the V2.3 and V3.0 converters in
' turn. ConvertItem hands the caller's destination only to the last stage. ConvertList converts an
' address range and takes no destination at all, so each stage's return value is the sole input to
' the next.
Imports Dv20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports Dv30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports Dv53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports CV20toV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23
Imports CV23toV30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30
Imports CV30toV53 = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V30toV53

Namespace V20toV53.Admin
Public Class CIPFiltering
    Public Overloads Shared Function ConvertItem(ByVal source As Dv20.AdminSetting.Network.CIPFiltering, _
                                                 ByRef dest As Dv53.AdminSetting.Network.CIPFiltering) As Dv53.AdminSetting.Network.CIPFiltering

        Dim dv30Device As Dv30.AdminSetting.Network.CIPFiltering
        ' Both inner stages receive Nothing as their destination; dest is passed only to the
        ' V3.0-to-V5.3 stage.
        dv30Device = CV23toV30.Admin.CIPFiltering.ConvertItem(CV20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
        Return CV30toV53.Admin.CIPFiltering.ConvertItem(dv30Device, dest)

    End Function
    Public Overloads Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim dv30Param As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        ' The V2.0 range goes through V2.3 before reaching the V3.0 type held here.
        dv30Param = CV23toV30.Admin.CIPFiltering.ConvertList(CV20toV23.Admin.CIPFiltering.ConvertList(source))

        Return CV30toV53.Admin.CIPFiltering.ConvertList(dv30Param)

    End Function

End Class

End Namespace

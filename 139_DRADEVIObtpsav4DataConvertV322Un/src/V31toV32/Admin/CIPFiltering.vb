' Exposes two V31-to-V32 IP filtering conversions by forwarding each call unchanged to the
' same-named method of UnityToUnity.V31toV32.Admin.CIPFiltering and returning its result; nothing
' is checked or kept here.
Namespace V31toV32.Admin

    Public Class CIPFiltering

        'V32の初期値を作成する処理
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering) _
                                           As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CIPFiltering.ConvertItem(source, dest)


        End Function

        'IPフィルタリング受信専有アドレス設定初期値作成処理
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Unlike ConvertItem, this takes no destination argument, so the V32 address range
            ' object comes only from the return value.
            Return DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity.V31toV32.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class

End Namespace

' Converts V2.0 IP filtering settings and their address-range lists to V4.2.1. Each value passes
' through the V2.3 and V3.0 converters in turn before the V3.0 to V4.2.1 step.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421

Namespace V20toV421.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IPフィルタリング設定に変換する
        ''' </summary>
        ''' <param name="source">IPフィルタリング設定</param>
        ''' <param name="dest">変換後IPフィルタリング設定</param>
        ''' <returns>変換後IPフィルタリング設定</returns>
        Public Shared Function ConvertItem(ByVal source As Device.AdminSetting.Network.CIPFiltering, ByRef dest As V421.Device.AdminSetting.Network.CIPFiltering) As V421.Device.AdminSetting.Network.CIPFiltering

            ' Both intermediate steps get Nothing as their destination, and the caller's dest is
            ' used only by the last step.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CIPFiltering.ConvertItem(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        ''' <summary>
        ''' アドレスレンジに変換する
        ''' </summary>
        ''' <param name="source">アドレスレンジ</param>
        ''' <returns>変換後アドレスレンジ</returns>
        Public Shared Function ConvertList(ByVal source As Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' No destination is passed anywhere in this chain, so the result is whatever the final
            ' step returns from the V3.0 range.
            Return DataConvertV422.UnityToUnity.V30toV421.Admin.CIPFiltering.ConvertList(
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function


    End Class

End Namespace

' Converts network IP-filtering settings from V2 to V53 by passing them through the V20-to-V23,
' V23-to-V30 and V30-to-V53 converters in that order. ConvertItem converts the whole filtering
' object and forwards the caller's ByRef dest only to the last stage. ConvertList converts one
' address-range parameter and takes no destination at all.
Namespace V20toV53.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            'V2->V3変換
            Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)

            'V3->V4変換
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(v3_source, dest)
        End Function

        ''' <summary>
        ''' IPFilter ConvertListメソッド
        ''' </summary>
        ''' <param name="source">変換元のCFilteringAddressRangeオブジェクト</param>
        ''' <returns>変換後のCFilteringAddressRangeオブジェクト</returns>
        ''' <remarks>遷移先の.NETクラスを作り、メンバの値を遷移元から遷移先へコピーする。
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'V2->V3変換
            Dim v3_source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination object is involved at any stage here. The range returned by the
            ' V30-to-V53 ConvertList is the result, built from the source alone.
            v3_source = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))

            'V3->V4変換
            Return DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(v3_source)
        End Function

    End Class
End Namespace

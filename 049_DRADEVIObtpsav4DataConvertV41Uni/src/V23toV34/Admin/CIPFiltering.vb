' Converts v2.3 IP filtering settings, or one filtering address range on its own, to v3.4. Each
' method first runs the V23toV30 filtering converter and then passes its result to the V30toV34
' converter. The intermediate v3.0 object exists only for the length of one call, and nothing is
' shared between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV4_V34 = DRADEVIO.bt.psa.v4.DataObjectV34
Imports DataObjectV3_V30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataObjectV2_V23 = DRADEVIO.bt.psa.v2.DataObjectV23

Namespace V23toV34.Admin

    ''' <summary>
    ''' AdminSetting.Network.IPFiltering に関するコンバートを行います。 ( Ver.2 --> Ver.34 )
    ''' </summary>
    ''' <remarks>
    ''' 2.3 -> 3.0.1 -> 3.4 へ順次変換する
    ''' </remarks>
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFilteringの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks>出力パラメータは変換先オブジェクトと同一のオブジェクトが返却されます</remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2_V23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV4_V34.Device.AdminSetting.Network.CIPFiltering) As DataObjectV4_V34.Device.AdminSetting.Network.CIPFiltering
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Network.CIPFiltering = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Network.CIPFiltering
            Dim tempItemV30 As DataObjectV3_V30.Device.AdminSetting.Network.CIPFiltering
            ' Nothing as the v3.0 destination, so the first step has no existing object to fill
            ' and builds the intermediate itself.
            Dim initItemV30 As DataObjectV3_V30.Device.AdminSetting.Network.CIPFiltering = Nothing

            '2.3 -> 3.0.1
            tempItemV30 = V23toV30.Admin.CIPFiltering.ConvertItem(sourceV23, initItemV30)

            '3.0.1 -> 3.4
            destV34 = V30toV34.Admin.CIPFiltering.ConvertItem(tempItemV30, dest)

            ' The v3.4 settings produced by the second step from the intermediate and the caller's
            ' dest.
            Return destV34
        End Function

        ''' <summary>
        ''' 個別に、IPアドレスフィルタリング設定にリストの変換を行います。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先オブジェクト</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV2_V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV4_V34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim sourceV23 As DataObjectV2_V23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = source
            Dim destV34 As DataObjectV4_V34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' ConvertList takes no destination. Each step returns its own result object, and only
            ' the v3.4 address range is handed back.
            Dim tempListV30 As DataObjectV3_V30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' 2.3  -> 3.0.1
            tempListV30 = V23toV30.Admin.CIPFiltering.ConvertList(sourceV23)
            ' 3.0.1  -> 3.4
            destV34 = V30toV34.Admin.CIPFiltering.ConvertList(tempListV30)
            ' The converted v3.4 address range; the v3.0 range is dropped here.
            Return destV34
        End Function

    End Class

End Namespace

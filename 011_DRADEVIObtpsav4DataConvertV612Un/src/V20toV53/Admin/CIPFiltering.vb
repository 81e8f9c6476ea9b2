' Converts v2.0 network IP-filtering settings and their address-range lists to the v5.3 model
' through the v2.0-to-v2.3, v2.3-to-v3.0 and v3.0-to-v5.3 converters, run innermost first with
' each result feeding the next. No state is kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting


Namespace V20toV53.Admin
Public Class CIPFiltering

#Region "フィルタリング"
    '********************************************************************************
    '* @概要 フィルタリングのConvert
    '* @引数   source    ：変換元
    '*         dest      ：変換先
    '* @戻り値 変換後クラス
    '********************************************************************************
    Public Shared Function ConvertItem( _
                                            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                                          , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering _
                              ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

        ' Only the final v3.0-to-v5.3 stage gets the caller's dest; the inner stages get Nothing.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)
    End Function
#End Region

#Region "アドレス範囲"
    '********************************************************************************
    '* @概要 アドレス範囲のConvert
    '* @引数   source    ：変換元
    '* @戻り値 変換後コレクション
    '********************************************************************************
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                       ) As DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Address ranges take no destination at any stage. Each stage returns the range object
        ' that the next stage converts, and the last stage's result is returned.
        Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList( _
                        DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                            DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function
#End Region

End Class
End Namespace

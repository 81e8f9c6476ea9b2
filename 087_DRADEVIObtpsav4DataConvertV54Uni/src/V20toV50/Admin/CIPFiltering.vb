Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObject = DRADEVIO.bt.psa.v4.DataObjectV50
Imports DataDevice = DRADEVIO.bt.psa.v4.DataObjectV50.Device

Namespace V20toV50.Admin

    ''' <summary>
    ''' Admin-IPFilteringクラスの汎用データ生成クラス
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <param name="dest">[in,out]汎用データオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
            , ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            '2.0→2.3→3.0
            Dim oV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(oV30, dest)

        End Function

        ''' <summary>
        ''' 下位データオブジェクトから上位オブジェクトの生成を行う
        ''' </summary>
        ''' <param name="source">[in]主に下位のデータオブジェクト</param>
        ''' <returns>変換した汎用データオブジェクト リスト</returns>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DataDevice.AdminSetting.Network.Parameter.CFilteringAddressRange

            '2.0→2.3→3.0
            Dim listV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                  DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            '3.0→5.0
            Return DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(listV30)

        End Function

    End Class

End Namespace

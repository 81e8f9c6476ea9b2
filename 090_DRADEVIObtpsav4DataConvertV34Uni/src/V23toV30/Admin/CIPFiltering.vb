' Converts version 2.3 IP address filtering settings to version 3.0. ConvertItem handles the whole
' filtering object and ConvertList handles one filtering address range. Both hand their input
' directly to the matching methods of CIPFiltering in the v3 DataConvertV30 V23toV30 converter and
' return that result unchanged.
Imports DRADEVIO.bt.psa
Imports DRADEVIO.bt.psa.v3

Imports V23DO = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting
Imports V23DO_Param = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports V30DO = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting
Imports V30DO_Param = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Namespace V23toV30.Admin

    ''' <summary>
    ''' Every member is Shared and forwards one call, so the class keeps no state between calls and
    ''' needs no instance.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' IPアドレスフィルタリング情報を変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <param name="dest">変換先データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As V23DO.Network.CIPFiltering, ByRef dest As V30DO.Network.CIPFiltering) As V30DO.Network.CIPFiltering

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' フィルタリングアドレス範囲を変換する関数
        ''' </summary>
        ''' <param name="source">変換元データオブジェクト</param>
        ''' <returns>変換結果データオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As V23DO_Param.CFilteringAddressRange) As V30DO_Param.CFilteringAddressRange

            '-----------------------------------------------------------------
            ' v40.0で追加項目が入ったので共通化する
            '-----------------------------------------------------------------
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        End Function

    End Class
End Namespace

' Upgrades IP-filtering network settings and their filtering address ranges from the 2.0 model to
' 4.1. Each value goes through the 2.0-to-2.3, 2.3-to-3.0 and 3.0-to-4.1 converters in that order,
' with each step's result feeding the next.
Imports DataConvertV23=DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataConvertV30=DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataConvertV40=DRADEVIO.bt.psa.v4.DataConvertV40
Imports DataConvertV41=DRADEVIO.bt.psa.v4.DataConvertV41
Imports DataObjectV20=DRADEVIO.bt.psa.v2.DataObject

Namespace V20toV41.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' CIPFilteringデータを変換する
        ''' </summary>
        ''' <param name="source">変換元のデータ</param>
        ''' <param name="dest">変換先のデータ(なしの時は新規作成)</param>
        ''' <returns>変換先のデータ</returns>
        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

            ' This holds the 2.3 intermediate for one call only, and it starts as Nothing.
            Dim V23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' This holds the 3.0 intermediate; the caller never sees it.
            Dim V30Dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Only the last step receives the caller's dest, so the earlier stages cannot alter an
            ' existing 4.1 object.
            Return DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertItem( _
                            DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                    DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem( _
                                        source, V23Dest), V30Dest), _
                            dest)

        End Function

        ''' <summary>
        ''' 開始終了アドレスデータを作成する
        ''' </summary>
        ''' <param name="source">開始終了アドレスデータ</param>
        ''' <returns>作成済の開始終了アドレスデータ</returns>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                                                        As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range takes no destination at any step, so each stage returns a new
            ' object that becomes the next stage's source.
            Return DataConvertV41.UnityToUnity.V30toV41.Admin.CIPFiltering.ConvertList( _
                        DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                            DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function

    End Class
End Namespace

' Converts IP-filtering network settings from the V2.0 model to the V3.0 model through an
' intermediate V2.3 object. ConvertItem converts the whole filtering object and ConvertList
' converts an address-range parameter. In both, the V20toV23 converter runs first and its result
' goes to the V23toV30 converter. ConvertItem passes Nothing as the first stage's destination so
' that stage supplies the V2.3 object.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V20toV30.Admin
    ''' <summary>
    ''' 管理者設定のネットワーク項目を、V2.0型からV3.0型へ変換するクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering

        ' 機能：Adminのオブジェクトを作成し、すべてのデータをコピーして返す
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：Adminのオブジェクトを作成し、すべてのデータをコピーして返す
        ''' <summary>
        ''' CIPFilteringオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <param name="dest">変換先オブジェクト</param>
        ''' <returns>変換先のオブジェクト</returns>
        Public Shared Function ConvertItem(ByVal source As DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                     ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                            As DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Adminのオブジェクトを作成し、すべてのデータをコピーして返す
            Dim objWork As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = _
                        DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            ' The caller's dest, passed by reference, goes only to the second stage, which decides
            ' whether to fill it or return another object.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(objWork, dest))
        End Function

        ' 機能：Adminのオブジェクトを作成し、すべてのデータをコピーして返す
        '
        ' 返値：変換先オブジェクト
        '
        ' 機能説明：Adminのオブジェクトを作成し、すべてのデータをコピーして返す
        ''' <summary>
        ''' CIPFilteringオブジェクトを一括変換します。
        ''' </summary>
        ''' <param name="source">変換元オブジェクト</param>
        ''' <returns>変換先のオブジェクト</returns>
        Public Shared Function ConvertList(ByVal source As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                            As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Adminのオブジェクトを作成し、すべてのデータをコピーして返す
            Dim objWork As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            ' The address-range conversion takes no destination, so the returned V3.0 object comes
            ' entirely from the V2.3-to-V3.0 stage.
            Return (DataConvertV60.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(objWork))
        End Function

    End Class
End Namespace

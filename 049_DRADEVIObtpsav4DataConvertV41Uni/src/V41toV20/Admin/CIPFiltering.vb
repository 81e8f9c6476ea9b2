' Converts IP filtering settings and their address ranges from 4.1 to 2.0 by passing them through
' the 4.1-to-3.0, 3.0-to-2.3 and 2.3-to-2.0 converters in that order.
Namespace V41toV20.Admin
    Public Class CIPFiltering
        '***************************************************************************
        ' データ項目変換
        ' [引数] Sourceのデータ
        ' [戻値] CIPFilteringのインスタンス
        '***************************************************************************
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' The first two stages get Nothing as their target, so they build their own
            ' intermediate objects. The caller's ByRef dest reaches only the last stage.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(itm0, Nothing)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(result0, dest)

        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim itm0 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            Dim result0 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

            ' The address range path takes no target, and each stage's result is fed directly to
            ' the next stage.
            itm0 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CIPFiltering.ConvertList(sourceList)
            result0 = v4.DataConvertV41.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(itm0)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(result0)

        End Function

    End Class
End Namespace

' Converts IP filtering settings and single filtering address ranges from V60 to V20 by passing
' them through the V60toV30, V30toV23 and V23toV20 converters in that order; the class keeps no
' state.
Imports DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V60toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Namespace V60toV20.Admin
    '++++++++++++++++++++++++++++++++++++++
    '## 機能説明  : CIPFilteringデータオブジェクトの変換クラス
    '
    '## 備考      :
    '++++++++++++++++++++++++++++++++++++++
    Public Class CIPFiltering

        '******************************************
        '機能      : V60→V20の変換（プロパティを展開してのコピー）
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertItem(ByVal source As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.CIPFiltering, _
                                         ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The two inner steps receive Nothing as their destination, so the caller's dest takes
            ' part only in the final V23toV20 conversion. The object returned is the one that step
            ' returns.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(V30toV23.Admin.CIPFiltering.ConvertItem(V60toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        '******************************************
        '機能      : IPアドレス範囲リストのマッピング
        '不変条件  : 
        '備考      : 
        '履歴      : 
        '******************************************
        Public Overloads Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV60.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The argument is one CFilteringAddressRange, not a list. It passes through the same
            ' three steps and comes back as one V20 range.
            Return bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(V30toV23.Admin.CIPFiltering.ConvertList(V60toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function

    End Class
End Namespace

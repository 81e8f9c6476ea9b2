' Exposes v23-to-v30 conversion of IP filtering settings and of filtering address ranges under
' this project's V23toV30 namespace. Both methods pass their arguments straight to the matching
' v30 convert library method and return what it returns, adding no logic of their own.
Imports DRADEVIO.bt.psa.v4.ConstDefineV72.ConstDefineDeviceSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataConvertV23
Imports DRADEVIO.bt.psa.v3.DataConvertV30

Imports DRADEVIO.bt.psa.v4
Imports DRADEVIO.bt.psa.v4.DataObjectV72


Namespace V23toV30.Admin

    ''' <summary>
    ''' IPFiltering
    ''' v23に対して、v30で追加された機能は
    ''' NetWorkStackSettingのみ
    ''' ⇒引き渡し情報を変換する
    ''' </summary>
    ''' <remarks>
    ''' Add 2012/09/03
    ''' </remarks>
    Public Class CIPFiltering

        ''' <summary>ConvertItem</summary>
        ''' <remarks>
        ''' ※新たに追加されたもの
        ''' ・ネットワークススタック設定
        ''' Add 2012/09/03
        ''' </remarks>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) _
                                       As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Forwards source and the ByRef dest unchanged; the result is the library's converted
            ' v30 setting.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>変換</summary>
        ''' <param name="source">変換元v23データ</param>
        ''' <returns>v30データ</returns>
        ''' <remarks>
        ''' </remarks>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                          As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Converts one address-range object rather than a list, with no destination argument,
            ' through a single library call.
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class

End Namespace

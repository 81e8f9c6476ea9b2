' Converts IP filtering settings from the V401 data objects to their V40 counterparts. Each call
' is forwarded unchanged to the class of the same name under
' DataConvertV401.UnityToUnity.V401toV40.Admin. No state is held, and the two methods can be
' called in any order.
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network

Namespace V401toV40.Admin
''' <summary>
''' Class Name : CIPFiltering
''' Class Outline : CIPFiltering情報変換クラス
''' Create Date : 20100330
''' Update Date :
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFilteringの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DataObjectV40.Device.AdminSetting.Network.CIPFiltering) _
                               As DataObjectV40.Device.AdminSetting.Network.CIPFiltering

        ' The delegate's result is returned as is through the function-name assignment. dest is
        ' handed to the delegate in the same call, so callers should treat the returned object as
        ' the converted item.
        ConvertItem = DataConvertV401.UnityToUnity.V401toV40.Admin.CIPFiltering.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' IPアドレスレンジ情報を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換済みのIPアドレスレンジ情報</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                        As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Only the address-range parameter object is converted here, and no dest argument is
        ' taken. The V40 object comes back from the delegate.
        ConvertList = DataConvertV401.UnityToUnity.V401toV40.Admin.CIPFiltering.ConvertList(sourceList)

    End Function


End Class
End Namespace

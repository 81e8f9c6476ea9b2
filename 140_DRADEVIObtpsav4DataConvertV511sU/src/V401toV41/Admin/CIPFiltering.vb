' Converts IP filtering settings from V401 objects into V41 objects by passing each call, with its
' arguments untouched, to the matching class in DataConvertV41.UnityToUnity.V401toV41.Admin. The
' class keeps no state, so the two methods need no particular call order.
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network

Namespace V401toV41.Admin
''' <summary>
''' Class Name : CIPFiltering
''' Class Outline : CIPFiltering情報変換クラス
''' Create Date : 20100525
''' Update Date :
''' </summary>
Public Class CIPFiltering

    ''' <summary>
    ''' CIPFilteringの情報を変換する。
    ''' </summary>
    ''' <param name="source">変換元</param>
    ''' <param name="dest">変換先</param>
    Public Shared Function ConvertItem(ByVal source As DataObjectV401.Device.AdminSetting.Network.CIPFiltering, _
                                      ByRef dest As DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
                               As DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        ' Returns whatever the delegate produces. dest arrives by reference and is forwarded in
        ' the same call, so the returned object is the one to use.
        ConvertItem = DataConvertV41.UnityToUnity.V401toV41.Admin.CIPFiltering.ConvertItem(source, dest)

    End Function

    ''' <summary>
    ''' IPアドレスレンジ情報を変換する
    ''' </summary>
    ''' <param name="sourceList">変換元</param>
    ''' <returns>変換済みのIPアドレスレンジ情報</returns>
    Public Shared Function ConvertList(ByVal sourceList As DataObjectV401.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                        As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Only the address-range parameter is converted, and no destination argument is taken. The
        ' V41 object is the delegate's return value.
        ConvertList = DataConvertV41.UnityToUnity.V401toV41.Admin.CIPFiltering.ConvertList(sourceList)

    End Function


End Class
End Namespace

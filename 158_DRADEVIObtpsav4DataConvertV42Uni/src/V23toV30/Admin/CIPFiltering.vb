' Converts v2.3 IP filtering settings and address-range entries to v3.0 by forwarding each call
' unchanged to the CIPFiltering converter in DataConvertV30's V23toV30 Admin namespace. No state
' is kept.
Namespace V23toV30.Admin
Public Class CIPFiltering


#Region "IP Filtering 設定値の格納（void型）"

    ''' <summary>
    ''' IP Filtering設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <param name="dest">変換後設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

        ' dest is passed through ByRef, so any replacement made by the delegate reaches the
        ' caller.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

#End Region

#Region "IP Filtering Address Range 設定値の格納（void型）"

    ''' <summary>
    ''' IP Filtering Address Range設定情報をデータオブジェクトに移し変える
    ''' </summary>
    ''' <param name="source">変換元設定情報</param>
    ''' <returns>変換後データオブジェクト</returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Takes no destination. A new v3.0 address range is obtained from the delegate and
        ' returned.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
    End Function

#End Region

End Class
End Namespace

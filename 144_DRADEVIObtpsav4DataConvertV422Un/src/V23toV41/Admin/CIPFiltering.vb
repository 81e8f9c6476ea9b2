' Converts V23 IP filtering settings and filtering address ranges to their V41 counterparts. Each
' is a single call into the V23-to-V41 CIPFiltering converter in DataConvertV41, with no V30 step
' and no state of its own.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter

Namespace V23toV41.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' 新しい構成に変換する(IPフィルタリング)
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering = DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertItem(source, dest)

            ' The result is delivered through the function value. dest is forwarded to the
            ' converter but never assigned in this method.
            Return DataTmp0
        End Function

        ''' <summary>
        ''' 新しい構成に変換する(フィルタリング設定)
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            'V23→V41
            Dim DataTmp0 As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertList(source)

            ' ConvertList takes no destination argument, so the caller receives whatever
            ' CFilteringAddressRange the converter returns.
            Return DataTmp0
        End Function


    End Class
End Namespace

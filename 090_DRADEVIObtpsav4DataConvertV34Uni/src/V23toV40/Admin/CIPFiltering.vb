' Converts V2.3 IP-filtering settings and address-range lists into their V4.0 forms by chaining
' two existing converters, V2.3 to V3.0 and then V3.0 to V4.0. No field is mapped in this class
' itself. Each method runs both steps in that order and returns what the second step yields.
Namespace V23toV40.Admin
    Public Class CIPFiltering
        ''' <summary>CIPFiltering情報のマージ</summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            ' The first step gets Nothing as its destination, so the V3.0 object is an
            ' intermediate built only for the next line. The caller's dest is passed to the second
            ' step alone.
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(retItemV30, dest)
            Return retItem
        End Function
        ''' <summary>アドレスレンジ情報リストのマージ</summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim retItemV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Dim retItem As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(retItemV30)
            Return retItem
        End Function
    End Class
End Namespace

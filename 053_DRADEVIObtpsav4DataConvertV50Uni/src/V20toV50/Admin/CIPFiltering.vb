' Converts IP filtering settings and their address-range lists from 2.0 to 5.0. Each value passes
' through the 2.0-to-2.3, 2.3-to-3.0 and 3.0-to-5.0 converters in that order. ConvertItem fills a
' caller-supplied 5.0 destination at the last step. ConvertList takes only a source and returns
' whatever range object the last stage builds.
Option Strict On
Option Explicit On
Imports Microsoft.VisualBasic
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DataObjectV2 = DRADEVIO.bt.psa.v2.DataObject
Namespace V20toV50.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' IP filtering変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <param name="dest">変換後</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV2.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
                                           As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Nothing placeholders are sent as destinations to the first two stages. Each local is
            ' then overwritten with the returned object, so every later stage works from a
            ' returned value.
            dataV23 = DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, dataV23)
            '2.3から3.xへ変換
            Dim dataV30 As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            dataV30 = DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(dataV23, dataV30)
            '3.0から5.0へ変換
            Dim dataV50 As DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' Only this stage receives the caller's ByRef dest. What the method hands back is the
            ' stage's return value, not dest itself.
            dataV50 = DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(dataV30, dest)

            Return dataV50
        End Function
        ''' <summary>
        ''' IP Filtering変換
        ''' </summary>
        ''' <param name="source">変換前</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal source As DataObjectV2.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                        As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            '2.0から2.3へ変換
            Dim dataV23 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            '2.3から3.xへ変換
            Dim dataV30 As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(dataV23)
            '3.0から5.0へ変換
            Dim dataV50 As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(dataV30)
            ' No stage here takes a destination, so each call yields a new chain of range objects.
            ' A Nothing source is handled only as the called converters handle it.
            Return dataV50
        End Function
    End Class
End Namespace

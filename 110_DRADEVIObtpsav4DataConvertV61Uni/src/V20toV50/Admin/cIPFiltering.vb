' Converts v2 IP filtering settings and filter address ranges into v5.0 objects by chaining three
' converters. V20toV23 produces a v2.3 object, the V23toV30 converter in the v3 DataConvertV30
' library turns it into v3.0, and the V30toV50 converter in the v4 DataConvertV61 library produces
' the returned result. Both methods are stateless shared functions.
Namespace V20toV50.Admin
    Public Class CIPFiltering

        ''' <summary>
        ''' IPﾌｨﾙﾀﾘﾝｸﾞ設定のパラメータを変換します
        ''' </summary>
        ''' <param name="source"></param>
        ''' <param name="dest"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem( _
                ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) _
            As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim objWrk As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' Both intermediate stages receive a fresh Nothing work variable, so only the final
            ' stage sees the caller's dest.
            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, objWrk)
            Dim objWrk3000 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(obj2320, objWrk3000)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(obj3000, dest)
        End Function

        ''' <summary>
        ''' Takes no dest argument. Each stage's ConvertList receives only the previous stage's
        ''' result, and the V30toV50 result is returned.
        ''' </summary>
        Public Shared Function ConvertList( _
                    ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
            As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim obj3000 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim obj2320 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            obj2320 = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            obj3000 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(obj2320)
            Return v4.DataConvertV61.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(obj3000)
        End Function
    End Class
End Namespace

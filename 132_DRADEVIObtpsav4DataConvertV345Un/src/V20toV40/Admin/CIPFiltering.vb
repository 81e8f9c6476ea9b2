' Converts v2.0 IP filtering settings, and their filtering address range lists, to the v4.0 model
' by chaining the same-named converters of the v2.0 to v2.3, v2.3 to v3.0 and v3.0 to v4.0 stages.
Namespace V20toV40.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' Intermediate stages get Nothing as destination; the caller's dest reaches only the v3.0
        ''' to v4.0 stage, whose result is returned. The variable named tmpV23 holds a v3.0 object.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim tmpV20 As v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim tmpV2 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim tmpV20toV22 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(tmpV20, tmpV2)

            Dim tmpV23 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            tmpV30 = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(tmpV20toV22, tmpV23)

            tmpV40 = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertItem(tmpV30, dest)
            Return tmpV40
        End Function

        ''' <summary>
        ''' Nests the first two stages in one expression, so the v2.3 range list is never stored in
        ''' a variable; it is passed straight to the v2.3 to v3.0 converter.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV345.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            Dim tmpV40 As v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV345.UnityToUnity.V30toV40.Admin.CIPFiltering.ConvertList(tmpV30)
            Return tmpV40
        End Function

    End Class
End Namespace

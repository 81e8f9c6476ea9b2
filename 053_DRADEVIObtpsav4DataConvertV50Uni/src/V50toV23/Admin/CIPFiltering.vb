' Converts IP filtering settings from the V50 model to V23 in two stages. The V50 converter first
' turns them into V30, and the V30 converter then turns that into V23, so no field mapping lives
' here.
Namespace V50toV23.Admin
#Region " CIPFiltering "
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering _
                                       , ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                                       ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim data31 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Nothing goes in as the intermediate target, and the V30 object is taken from the
            ' return value. The caller's dest is passed unchanged to the second stage.
            data31 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(data31, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                        ) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim data30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            data30 = v4.DataConvertV50.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(data30)
        End Function

    End Class
#End Region
End Namespace

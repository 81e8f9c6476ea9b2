' Converts IP filtering settings and their filtering address ranges from v3.0 to v2.0 by way of
' v2.3. Each method calls the v3.0-to-v2.3 converter first and passes its result to the
' v2.3-to-v2.0 converter.
Imports DRADEVIO.bt.psa.v2
Imports DBv20Device = DRADEVIO.bt.psa.v2.DataObject.Device
Imports DBv23Device = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports DBv30Device = DRADEVIO.bt.psa.v3.DataObjectV30.Device

Namespace V30toV20.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DBv30Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DBv20Device.AdminSetting.Network.CIPFiltering) As DBv20Device.AdminSetting.Network.CIPFiltering

            Dim dest23 As DBv23Device.AdminSetting.Network.CIPFiltering
            ' The first step creates the intermediate v2.3 setting because it is given a Nothing
            ' destination, and the caller's dest is used only by the final step.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(dest23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DBv30Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DBv20Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest23 As DBv23Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' ConvertList takes no destination, so the returned v2.0 address range object comes
            ' entirely from the second step.
            dest23 = DataConvertV31.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(dest23)
        End Function
    End Class

End Namespace

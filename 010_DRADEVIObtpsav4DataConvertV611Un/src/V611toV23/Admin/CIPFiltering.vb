' Converts V611 IP-filtering settings to V23 by going through V30: each method converts to V30
' first and then applies the V30-to-V23 conversion.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V611toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV611.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' The V30 object is created fresh; dest is handed only to the V30toV23 step.
            Dim work1 = V611toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return V30toV23.Admin.CIPFiltering.ConvertItem(work1, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV611.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim work1 = V611toV30.Admin.CIPFiltering.ConvertList(sourceList)
            Return V30toV23.Admin.CIPFiltering.ConvertList(work1)
        End Function

    End Class
End Namespace

' Converts V23 IP filtering data to V53 by feeding the result of the V23-to-V30 converter in
' DataConvertV30 into the V30-to-V53 converter in DataConvertV612.
Namespace V23toV53.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering

            ' Nothing is given as the V30 target, so the first stage supplies the intermediate
            ' object, and only the V53 stage sees the caller's dest.
            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(V30, dest)

        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

            Return DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(V30)

        End Function

    End Class
End Namespace

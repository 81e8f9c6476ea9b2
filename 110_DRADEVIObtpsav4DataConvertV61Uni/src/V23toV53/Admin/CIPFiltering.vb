' Converts IP filtering settings from V23 to V53 in two stages. The V23 object first goes through
' the DataConvertV30 V23-to-V30 converter. Its V30 result is then passed to the DataConvertV61
' V30-to-V53 converter, whose result is returned. The intermediate V30 object is not kept after
' the call.
Namespace V23toV53.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            Dim tmpV23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = source
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' The first stage gets Nothing as its destination, so its returned object, not
            ' tmpDest, carries the V30 data forward to the second stage.
            Dim tmpDest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            tmpV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(tmpV23, tmpDest)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem(tmpV30, dest)
        End Function

        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim tmpV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(tmpV30)
        End Function

    End Class
End Namespace

' Converts IP-filtering network settings and their address ranges from V53 to V23 by going through
' the V30 model. The second stage is taken from the v3 library.
Namespace V53toV23.Admin

Public Class CIPFiltering

    Public Shared Function ConvertItem(source As DataObjectV53.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        ' Despite its name, v2Data holds the V30 intermediate. Nothing is passed as its target, so
        ' only the final stage writes into dest.
        Dim v2Data As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertV69.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(v2Data, dest)

    End Function


    Public Shared Function ConvertList(sourceList As DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim v2Data As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertV69.UnityToUnity.V53toV30.Admin.CIPFiltering.ConvertList(sourceList)
        Return v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(v2Data)

    End Function

End Class
End Namespace

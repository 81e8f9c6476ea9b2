' Converts V53 IP filtering settings and filtering address ranges to the V23 model in two steps.
' Each passes first through the V53-to-V30 converter, then through the V30-to-V23 converter from
' the v3 DataConvertV30 library. Each call keeps its V30 intermediate in a local, and the class
' holds no fields.
Imports V2Admin = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V2AdminParameter = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter

Imports V30Admin = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports V30AdminParameter = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter

Imports V53Admin = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network
Imports V53AdminParameter = DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Network.Parameter

Imports V53ConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity.V53toV30.Admin
Imports V30ConvertV23 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin

Namespace V53toV23.Admin
Public Class CIPFiltering
    '------------------------------------------------------------------------------------------
    ' CIPFiltering
    '------------------------------------------------------------------------------------------

    ' CIPFiltering
    Public Shared Function ConvertItem(ByVal source As V53Admin.CIPFiltering, _
                                       ByRef dest As V2Admin.CIPFiltering _
                                       ) As V2Admin.CIPFiltering

        Dim s3 As V53Admin.CIPFiltering = source
        ' Only the final stage sees the caller's ByRef dest, which is passed on even if Nothing;
        ' the V30 stage gets Nothing.
        Dim s4 As V30Admin.CIPFiltering = V53ConvertV30.CIPFiltering.ConvertItem(s3, Nothing)

        Return V30ConvertV23.CIPFiltering.ConvertItem(s4, dest)

    End Function

    ' CFilteringAddressRange
    Public Shared Function ConvertList(ByVal sourceList As V53AdminParameter.CFilteringAddressRange) As V2AdminParameter.CFilteringAddressRange

        ' The address range is converted in the same two hops, with no destination object at
        ' either step.
        Dim s3 As V30AdminParameter.CFilteringAddressRange = V53ConvertV30.CIPFiltering.ConvertList(sourceList)
        Return V30ConvertV23.CIPFiltering.ConvertList(s3)

    End Function

End Class
End Namespace

' Converts V3.2 IP filtering settings and their filtering address ranges to V2.3 in two steps,
' V3.2 to V3.0 and then V3.0 to V2.3, both from DataConvertV42. The V3.0 object sits in a local
' between the steps and is never returned.
Namespace V32toV23.Admin
Public Class CIPFiltering

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="source"></param>
    ''' <param name="dest"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

        'V3.2->V3.0
        Dim ipfV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        ' dest is passed on exactly as received, Nothing included. Unlike CWeeklyTimer, no
        ' destination object is created here before the final step.
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(ipfV30, dest)

    End Function

    ''' <summary>
    ''' V3.2->V2.3
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        'V3.2->V3.0->V2.3
        Dim ipfCollectionV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV42.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList)
        ' The address-range variant takes no destination, and the second step's result is returned
        ' directly.
        Return v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(ipfCollectionV30)

    End Function

End Class
End Namespace

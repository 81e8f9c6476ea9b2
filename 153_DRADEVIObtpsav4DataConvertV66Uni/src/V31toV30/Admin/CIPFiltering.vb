' Converts IP filtering settings and their address-range data from V31 to V30 by forwarding each
' call to the same-named library converter and returning its result.
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30

Namespace V31toV30.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is passed on by reference, so a target the library assigns is seen by the caller.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, _
           ByRef dest As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertList takes and returns a single CFilteringAddressRange object.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return bt.psa.v3.DataConvertV31.UnityToUnity.V31toV30.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace

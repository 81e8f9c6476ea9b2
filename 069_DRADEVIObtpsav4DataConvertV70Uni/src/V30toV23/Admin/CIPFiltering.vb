Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V30toV23.Admin

    ''' <summary>
    ''' Both methods pass their arguments unchanged to the DataConvertV30 v3.0 to v2.3 converter.
    ''' The V30toV20 IP filtering chain calls them as its first hop, with dest set to Nothing.
    ''' </summary>
    Public Class CIPFiltering
        ''' <summary>
        ''' v3.0 IP filtering object convert to v2.3
        ''' recovers earlier Admin settings.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <summary>
        ''' v3.0 IPFiltering address range convert to v2.3
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)

        End Function
    End Class

End Namespace

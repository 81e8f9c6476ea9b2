Namespace V50toV20.Admin
    ''' <summary>
    ''' Convert class of condition of filter IP address(Classic type).
    ''' </summary>
    ''' <remarks></remarks>
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert object of condition of filter IP address.
        ''' </summary>
        ''' <param name="source">object of condition of filter IP address before changed</param>
        ''' <param name="dest">object of condition of filter IP address after changed</param>
        ''' <returns>object of condition of filter IP address after changed</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertItem(ByVal source As DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The conversion is chained from newest to oldest: V50 to V30, V30 to V23, then V23 to
            ' V20. The intermediate objects are always created new, and only the last step
            ' receives dest.
            Dim ipf23 As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing)
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(ipf23, dest)
        End Function

        ''' <summary>
        ''' Convert collection object of condition of filter IP address.
        ''' </summary>
        ''' <param name="sourceList">collection object of condition of filter IP address before changed</param>
        ''' <returns>collection object of condition of filter IP address after changed</returns>
        ''' <remarks></remarks>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The address range list follows the same V50, V30, V23, V20 chain, with no
            ' destination object passed.
            Dim far23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V50toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(far23)
        End Function

    End Class
End Namespace

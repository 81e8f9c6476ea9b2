' Converts IP filtering settings and their filtering address range from 2.3 to 4.1 by delegating
' each call in a single step to the DataConvertV41 library's V23toV41 converter.
Namespace V23toV41.Admin
Public Class CIPFiltering

    Public Shared Function ConvertItem( _
        ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) _
    As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering

        Dim result As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertItem(source, dest)
        Return result
    End Function

    ''' <summary>
    ''' The address range is converted without a destination, so the returned 4.1 object is the only
    ''' output.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
    As v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim result As v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v4.DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertList(source)
        Return result
    End Function

End Class
End Namespace

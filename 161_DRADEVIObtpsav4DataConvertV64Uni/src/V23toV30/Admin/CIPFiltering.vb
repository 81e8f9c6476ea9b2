' Moves IP filtering settings and their address ranges from the V23 data objects to the V30 ones
' by handing each call, unchanged, to the matching V23toV30 routine in the V30 conversion library.
Namespace V23toV30.Admin
    ''' <summary>
    ''' Convert Backup data between version 2.1 and version 3.0
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' ConvertItem
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Both arguments pass straight through, and the result is whatever the V30 routine
            ' returns; nothing is done here before or after that call.
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' ConvertList
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class
End Namespace

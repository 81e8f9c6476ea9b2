' Converts V23 IP filtering settings and their address ranges to V30 by forwarding each call to
' the v3 library's own V23toV30 converter, keeping no state here.
Namespace V23toV30.Admin
Public Class CIPFiltering

#Region "変換処理"
    ''' <summary>
    ''' The converted object is taken from the return value; dest is handed to the v3 routine as it
    ''' stands.
    ''' </summary>
    Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering _
                                , ByRef dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    ''' <summary>
    ''' List to List
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Return v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
    End Function

#End Region

End Class
End Namespace

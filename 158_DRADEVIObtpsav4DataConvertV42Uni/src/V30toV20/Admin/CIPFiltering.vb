' Converts v3.0 network IP filtering settings to v2.0 by passing them through the v2.3 types. This
' library's V30toV23 converter runs first, and its result goes to the v2.3 library's V23toV20
' converter.
Imports DRADEVIO.bt.psa.v4.DataConvertV42
Namespace V30toV20.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem( _
        ByVal source As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
        ) As bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
        'V30toV23
        Dim sourceV23 As bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing)
        'V23ToV20
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(sourceV23, dest)
    End Function
    ''' <summary>
    ''' Handles the filtering address range parameter on its own, apart from ConvertItem, in the
    ''' same two steps. No destination is passed, so each step builds its own result.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal sourceList As bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        'V30ToV23
        Dim sourceListV23 As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                        = bt.psa.v4.DataConvertV42.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        'V23ToV20
        Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(sourceListV23)
    End Function
End Class
End Namespace

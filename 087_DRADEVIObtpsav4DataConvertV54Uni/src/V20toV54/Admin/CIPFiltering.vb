' Converts v2 IP filtering settings and their address-range entries to the V54 admin network
' model. It chains the V20toV23, V23toV30 and V30toV54 converters, and the innermost call runs
' first.
Namespace V20toV54.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Only the final V30toV54 stage receives dest; the earlier two are given Nothing.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV54.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV54.Device.AdminSetting.Network.CIPFiltering
            Return v4.DataConvertV54.UnityToUnity.V30toV54.Admin.CIPFiltering.ConvertItem( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem( _
                                       source, Nothing _
                                     ), Nothing _
                                   ), _
                                   dest _
                    )
        End Function

        ''' <summary>
        ''' No destination is taken at any stage. The result is whatever object the V30toV54 stage
        ''' returns for the range converted by the earlier two stages.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV54.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v4.DataConvertV54.UnityToUnity.V30toV54.Admin.CIPFiltering.ConvertList( _
                   v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                             v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList( _
                                       source _
                                     ) _
                                   ) _
                    )
        End Function
    End Class
End Namespace

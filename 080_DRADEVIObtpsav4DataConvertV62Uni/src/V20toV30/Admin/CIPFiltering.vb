' Converts v2.0 IP filtering settings to v3.0 by chaining the V20toV23 converter into the V23toV30
' one, both for the whole filtering object and for a single filtering address range.
Namespace V20toV30.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem( _
                ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
                , ByRef dest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering _
                ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' A throwaway Nothing target is handed to the first step by reference; only dest is
            ' passed on to the second step, which produces the returned object.
            Dim objV23Dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, objV23Dest)
            Return V23toV30.Admin.CIPFiltering.ConvertItem(objV23, dest)
        End Function

        ''' <summary>
        ''' Takes no destination: the address range is built anew by the two steps and returned.
        ''' </summary>
        Public Shared Function ConvertList( _
            ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
            ) As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing
            objV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            Return V23toV30.Admin.CIPFiltering.ConvertList(objV23)
        End Function
    End Class
End Namespace

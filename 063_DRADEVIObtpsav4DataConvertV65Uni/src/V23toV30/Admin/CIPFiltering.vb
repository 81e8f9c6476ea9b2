' Exposes the V23 to V30 IP filtering conversions under this project's V23toV30.Admin namespace.
' Each call is forwarded, with its arguments unchanged, to the same-named class in the v3
' DataConvertV30 namespace. No state is kept here.
Imports V23CIPFiltering = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
Imports V30CIPFiltering = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
Imports V23CFilteringAddressRange = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports V30CFilteringAddressRange = DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
Imports V30 = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin

Namespace V23toV30.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' convert item
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As V23CIPFiltering, _
                                           ByRef dest As V30CIPFiltering) As V30CIPFiltering
            ' dest is passed on by reference, so the caller's own variable is the one the V30
            ' converter receives, and that converter's return value is returned.
            Return V30.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' convert list
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As V23CFilteringAddressRange) As V30CFilteringAddressRange
            ' A range conversion takes no destination, so the returned V30 range comes only from
            ' the V30 converter.
            Return V30.CIPFiltering.ConvertList(source)
        End Function

    End Class 'CIPFiltering

End Namespace

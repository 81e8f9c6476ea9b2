' Forwards V23-to-V41 IP filtering conversions, for the full filtering object and for the
' address-range parameter, straight to the UnityToUnity V23toV41 Admin CIPFiltering converter.
' Arguments and results pass through unchanged.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network


Namespace V23toV41.Admin
    Public Class CIPFiltering
        ''' <Summary>
        ''' Conversion infomation
        ''' </Summary>
        Public Shared Function ConvertItem(ByVal source As V23.CIPFiltering, ByRef dest As V41.CIPFiltering) As V41.CIPFiltering

            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertItem(source, dest)

        End Function

        ''' <Summary>
        ''' Conversion list
        ''' </Summary>
        Public Shared Function ConvertList(ByVal source As V23.Parameter.CFilteringAddressRange) As V41.Parameter.CFilteringAddressRange
            ' ConvertList takes no destination, so the caller gets back whatever object the
            ' delegate builds.
            Return V4.DataConvertV41.UnityToUnity.V23toV41.Admin.CIPFiltering.ConvertList(source)
        End Function
    End Class

End Namespace

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataConvertV69

Namespace V23toV69.Admin
    Public Class CIPFiltering

#Region " ConvertItem "
        Public Shared Function ConvertItem(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV69.Device.AdminSetting.Network.CIPFiltering
            ' Passing Nothing as destination lets the first stage supply the 3.0 object.
            Dim DestinationV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CIPFiltering.ConvertItem(DestinationV30, dest)
        End Function
#End Region

#Region " ConvertList "
        ''' <summary>
        ''' Works on a single address range object with no destination argument, so the second stage
        ''' alone decides what object is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV69.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim v30Source As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)
            Return v4.DataConvertV69.UnityToUnity.V30toV69.Admin.CIPFiltering.ConvertList(v30Source)
        End Function
#End Region

    End Class
End Namespace

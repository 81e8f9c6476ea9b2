' Passes V30 IP filtering settings, and single filtering address ranges, to the V30toV23 converter
' in DataConvertV30 and returns the V23 objects it produces.
Imports DRADEVIO.bt.psa.v4.DataObjectV55
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports DataConvertV30 = DRADEVIO.bt.psa.v3.DataConvertV30

Namespace V30toV23.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function
        ''' <summary>
        ''' Converts one address range, not a list, whatever the parameter name suggests.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace

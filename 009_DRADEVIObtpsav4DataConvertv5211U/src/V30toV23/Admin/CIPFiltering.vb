' Forwards the V30 to V23 conversion of IP filtering settings, and of their filtering address
' range, to the V30toV23 CIPFiltering converter in DataConvertV30 and adds no logic of its own.
Namespace V30toV23.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' dest is ByRef, so a destination object that the callee assigns reaches the caller's
        ''' variable.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function
    End Class
End Namespace

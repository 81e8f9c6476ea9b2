
' Both shared functions hand their arguments straight to the DataConvertV30 V30toV23 Admin
' CIPFiltering functions of the same names, which convert v3.0 IP filtering settings to v2.3.
Namespace V30toV23.Admin
    ''' <summary>
    ''' Forwards to the v3 DataConvertV30 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite its name, ConvertList takes and returns one filtering address range object, and
        ''' it builds the destination itself.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace

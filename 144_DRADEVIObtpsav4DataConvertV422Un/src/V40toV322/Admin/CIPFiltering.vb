
' Forwards V40 IP filtering settings, and their address range object, to the DataConvertV322
' V40toV322 converter and returns whatever it builds. This class adds no state and no checks.
Namespace V40toV322.Admin
    ''' <summary>
    ''' Forwards to the v4 DataConvertV322 class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' dest is passed on ByRef. If the target's parameter is ByRef too, a new object it assigns
        ''' reaches the caller, and the same object is also the return value.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' Despite the List name, the parameter is a single CFilteringAddressRange, and the result
        ''' is the V322 type of the same name.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(sourceList)
        End Function

    End Class
End Namespace

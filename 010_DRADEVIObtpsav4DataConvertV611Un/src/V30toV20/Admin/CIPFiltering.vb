' Converts V30 network IP filtering settings to V20 by first converting them to V23 and then from
' V23 to V20. Both steps are delegated to existing converters, and no state is kept here.
Namespace V30toV20.Admin
Public Class CIPFiltering
    ''' <summary>
    ''' The V23 intermediate is created with Nothing as its destination. Only the final V23toV20
    ''' call receives the caller's ByRef dest.
    ''' </summary>
    Public Shared Function ConvertItem( _
        ByVal source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering _
    ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
                    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                    dest)

    End Function
    ''' <summary>
    ''' Takes and returns a single address range object. No destination is passed to either step, so
    ''' each step returns its own converted object.
    ''' </summary>
    Public Shared Function ConvertList( _
        ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
    ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
                    DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))
    End Function

End Class

End Namespace

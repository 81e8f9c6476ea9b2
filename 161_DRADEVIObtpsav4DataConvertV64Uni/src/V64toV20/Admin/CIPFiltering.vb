' Converts V64 address filtering settings to V20 by passing them through the V64-to-V30,
' V30-to-V23 and V23-to-V20 converters in turn. The item method handles the whole filtering
' setting, and the list method handles one filtering address range the same way.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v4

Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V64toV30.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V30toV23.Admin

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin

Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV64.Device.AdminSetting.Network.Parameter


Namespace V64toV20.Admin

    Public Class CIPFiltering

#Region "ItemConvert"
        Public Shared Function ConvertItem(ByVal source As DataObjectV64.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            ' Nothing is given as the destination to both intermediate stages, and the caller's
            ' dest is handed only to the last stage.
            Return V23toV20.Admin.CIPFiltering.ConvertItem( _
                   V30toV23.Admin.CIPFiltering.ConvertItem( _
                   V64toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function
#End Region

#Region "Convert List"
        Public Shared Function ConvertList(ByVal sourceList As DataObjectV64.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Despite its name, this takes a single CFilteringAddressRange rather than a
            ' collection, and returns a single V20 range.
            Return V23toV20.Admin.CIPFiltering.ConvertList( _
                   V30toV23.Admin.CIPFiltering.ConvertList( _
                    V64toV30.Admin.CIPFiltering.ConvertList(sourceList)))

        End Function
#End Region

    End Class


End Namespace

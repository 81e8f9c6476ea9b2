' Converts IP filtering settings and their filtering address ranges from the v2.0 model to v3.2 by
' nesting three converters: 2.0 to 2.3, 2.3 to 3.0, then 3.0 to 3.2. Each method is a stateless
' pass-through that returns whatever the final stage returns.
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV32.UnityToUnity
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter

Namespace V20toV32.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As V2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                           ByRef dest As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering _
                                           ) As v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering

            ' The innermost call runs first. The two intermediate stages get Nothing as
            ' destination, and only the 3.0 to 3.2 stage receives the caller's dest.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertItem( _
                         V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                                 V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), Nothing), dest)

        End Function

        Public Shared Function ConvertList(ByVal source As V2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                                           ) As v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' No stage here takes a destination argument. Each converter takes the range object
            ' from the previous version and returns one of the next version's type.
            Return V4.DataConvertV42.UnityToUnity.V30toV32.Admin.CIPFiltering.ConvertList( _
                           V4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                                   V2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
        End Function

    End Class
End Namespace

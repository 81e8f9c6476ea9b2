' Converts v3.0 IP filtering settings and filtering address ranges to v2.0 in two hops. The
' V30toV23 converter in this project first produces a v2.3 object, and the v2.3-to-v2.0 converter
' in DataConvertV23 then turns that object into the v2.0 form.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace V30toV20.Admin

    Public Class CIPFiltering
        ''' <summary>
        ''' v3.0 IP filtering object convert
        ''' recovers earlier Admin settings.
        ''' </summary>
        Public Shared Function ConvertItem( _
        ByVal source As DataObjectV30.Device.AdminSetting.Network.CIPFiltering, _
        ByRef dest As DataObject.Device.AdminSetting.Network.CIPFiltering) As DataObject.Device.AdminSetting.Network.CIPFiltering

            ' The first hop gets Nothing as its destination, so a new v2.3 intermediate is built,
            ' and only the caller's dest reaches the v2.0 step.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem( _
            UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)

        End Function

        ''' <summary>
        ''' v3.0 IPFiltering object convert
        ''' recovers earlier Admin settings.
        ''' </summary>
        Public Shared Function ConvertList( _
        ByVal sourceList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
        As DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' Address ranges take the same two hops, with no destination object to reuse.
            Return DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList( _
            UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList))

        End Function
    End Class

End Namespace

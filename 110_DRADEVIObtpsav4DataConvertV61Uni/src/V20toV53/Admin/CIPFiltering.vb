' Converts IP filtering settings and their address ranges from the v2 model to the V53 model by
' chaining the V20toV23, V23toV30 and V30toV53 converters.
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v3.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObject.Device.AdminSetting.Network

Namespace V20toV53.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                   ByRef dest As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering) _
                                As v4.DataObjectV53.Device.AdminSetting.Network.CIPFiltering
            ' Only the last stage receives the caller's ByRef dest; the two earlier stages start
            ' from Nothing.
            Dim s3Dest As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertItem( _
            v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), s3Dest), dest)
        End Function
        ''' <summary>
        ''' ConvertList takes one address range and has no destination parameter; each stage's
        ''' return value goes straight to the next stage.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                                As v4.DataObjectV53.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return v4.DataConvertV61.UnityToUnity.V30toV53.Admin.CIPFiltering.ConvertList(v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
            v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))

        End Function
    End Class
End Namespace

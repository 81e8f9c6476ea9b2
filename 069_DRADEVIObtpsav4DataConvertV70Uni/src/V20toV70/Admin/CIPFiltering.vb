' Converts v2 IP filtering settings and single filtering address ranges into V70 network admin
' objects by chaining V20toV23, V23toV30 and V30toV70 converters, innermost first. Each stage's
' return value is the next stage's source. The caller's dest is forwarded only to the final stage.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v4.DataConvertV70.UnityToUnity.V30toV70.Admin
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin

Namespace V20toV70.Admin
Public Class CIPFiltering

#Region " Methods "

#Region " Public Shared Methods(Convert) "

    '---Convert(1 object)---
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                        ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV70.Device.AdminSetting.Network.CIPFiltering
        ' The two intermediate stages get Nothing as dest. The value returned is exactly what the
        ' V30toV70 stage returns for the caller's dest.
        Return DataConvertV70.UnityToUnity.V30toV70.Admin.CIPFiltering.ConvertItem( _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing), _
                Nothing), _
                dest)
    End Function

    '---Convert(1 collection)---
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
        ' No stage takes a dest here, so each address range is converted from its source alone at
        ' every step.
        Return DataConvertV70.UnityToUnity.V30toV70.Admin.CIPFiltering.ConvertList( _
                DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
                DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
    End Function

#End Region

#End Region

End Class
End Namespace

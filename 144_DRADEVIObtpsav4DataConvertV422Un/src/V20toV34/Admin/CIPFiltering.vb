' Converts version 2.0 IP filtering settings and filtering address ranges into version 3.4. Each
' value goes through V20toV23, then V23toV30, then V30toV34, since each converter accepts only the
' previous stage's output type. No state is shared between the two methods.
Option Explicit On 
Option Strict On

Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin
Imports DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter


Namespace V20toV34.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                                ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
            ' The inner stages receive their own Nothing-initialised V23 and V30 destinations,
            ' while the caller's dest is given only to the V30toV34 call, whose result is
            ' returned.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim destV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim destV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem( _
             DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, destV23), destV30)
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(tmp, dest)
        End Function


        Public Shared Function ConvertList(
                                    ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' Unlike ConvertItem, this takes no destination. Each stage's ConvertList returns the
            ' next type directly, and the V34 address range returned is whatever the last stage
            ' produces from tmp.
            Dim tmp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            tmp = _
             DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList( _
             DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source))
            Return DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(tmp)
        End Function
    End Class
End Namespace

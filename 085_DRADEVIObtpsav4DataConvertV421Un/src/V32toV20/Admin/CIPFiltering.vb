' Converts v3.2 IP filtering settings and filtering address ranges to v2.0 by way of the v3.0 and
' v2.3 forms. It chains this project's V32toV30 and V30toV23 converters, then the v2 V23toV20
' converter. Each step consumes the previous step's result, so the order is fixed. No state is
' kept between calls.
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter

Namespace V32toV20.Admin

    Public Class CIPFiltering

        Public Overloads Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            Dim convV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' Each intermediate starts as Nothing and takes the value its stage returns. The v3.0
            ' object lives only for this call.
            convV30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertItem(source, convV30)
            Dim convV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            convV23 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(convV30, convV23)
            ' The caller's ByRef dest reaches the final stage without a Nothing check here, so any
            ' allocation for it is left to that stage.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(convV23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV32.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The nested calls run inside out: the v3.2 range becomes v3.0, and then v2.3.
            Dim convList As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = _
                                    DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V32toV30.Admin.CIPFiltering.ConvertList(sourceList))
            ' No destination is involved here; the v2.0 range returned by the last stage is the
            ' result.
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(convList)
        End Function

    End Class

End Namespace

' Converts V421 IP filtering settings and filtering address ranges to the V20 model by passing
' them through the V30 and V23 models in turn, with DataConvertV23.UnityToUnity.V23toV20 doing the
' final step.
Namespace V421toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.CIPFiltering, _
                                                  ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate conversions get Nothing for dest, and only the last call receives
            ' the caller's dest. Unlike the CWeeklyTimer converters, this method does not create
            ' dest when it is Nothing.
            Dim ConvV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V421toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(ConvV30, Nothing)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(ConvV23, dest)
        End Function


        Public Shared Function ConvertList(ByVal sourceList As bt.psa.v4.DataObjectV421.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim ConvV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V421toV30.Admin.CIPFiltering.ConvertList(sourceList))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(ConvV23)
        End Function


    End Class
End Namespace

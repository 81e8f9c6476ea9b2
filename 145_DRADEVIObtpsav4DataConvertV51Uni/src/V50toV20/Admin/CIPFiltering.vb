' Converts IP filtering settings from the V50 data model down to V20 by chaining three existing
' converters: V50 to V30, V30 to V23, and V23 to V20. This is done both for a whole filtering
' setting and for its address range list.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network

Namespace V50toV20.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim oSrc = source
            Dim tmpDestV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The intermediate stages get Nothing as their destination, so each works only from
            ' the previous result. Only the last stage receives the caller's dest, which is passed
            ' on unchanged even when it is Nothing.
            Dim result As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertItem(oSrc, tmpDestV30)
            Dim tmpDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim resultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(result, tmpDestV23)
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(resultV23, dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' The address range list is converted through the same three stages, innermost call
            ' first.
            Dim tmpResultV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList((DRADEVIO.bt.psa.v4.DataConvertV51.UnityToUnity.V50toV30.Admin.CIPFiltering.ConvertList(sourceList)))
            Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(tmpResultV23)
        End Function
    End Class
End Namespace

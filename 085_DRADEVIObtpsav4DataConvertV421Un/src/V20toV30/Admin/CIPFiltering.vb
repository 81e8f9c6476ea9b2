' Converts V2.0 IP filtering settings and their filtering address range to V3.0 by passing each
' through the V2.3 model. The V20toV23 converter runs first, and its result goes straight into the
' V23toV30 converter. Both methods are stateless.
Imports DataConvertV23 = DRADEVIO.bt.psa.v2.DataConvertV23
Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV30 = DRADEVIO.bt.psa.v4.DataConvertV421
Imports DataObjectV30 = DRADEVIO.bt.psa.v3.DataObjectV30

Imports DataConvertUnityV23V30 = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V23toV30
Imports DataConvertUnityV20V23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV30.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim src As DataObjectV20.Device.AdminSetting.Network.CIPFiltering = CType(source, DataObjectV20.Device.AdminSetting.Network.CIPFiltering)
            ' The intermediate V2.3 destination starts as Nothing. The caller's dest is the
            ' method's own ByRef variable, and it is handed unchanged only to the second stage.
            Dim destTemp As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            Dim objTemp As DataObjectV23.Device.AdminSetting.Network.CIPFiltering = DataConvertUnityV20V23.Admin.CIPFiltering.ConvertItem(src, destTemp)
            Dim tmpList As DataObjectV30.Device.AdminSetting.Network.CIPFiltering = DataConvertUnityV23V30.Admin.CIPFiltering.ConvertItem(objTemp, dest)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Network.CIPFiltering)

        End Function

        ''' <summary>
        ''' Unlike ConvertItem, this takes no destination. The object each stage returns is used as
        ''' it is, and the V23toV30 result goes back to the caller.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim src As DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = CType(source, DataObjectV20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange)

            Dim objTemp As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertUnityV20V23.Admin.CIPFiltering.ConvertList(src)
            Dim tmpList As DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = DataConvertUnityV23V30.Admin.CIPFiltering.ConvertList(objTemp)

            Return CType(tmpList, DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange)
        End Function

    End Class
End Namespace

' Converts v2 IP filtering settings and filtering address ranges to the V322 model through three
' chained converters: v2 to V23, V23 to V40 from DataConvertV42, then V40 to V322. Each call is
' fully qualified, so the V42 converters are the ones that run even though a DataConvertV40
' namespace is imported above. No state survives a call.
Imports DRADEVIO.bt.psa.v4.DataObjectV322
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40.UnityToUnity.V23toV40
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23

Namespace V20toV322.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim objDestV322 As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.CIPFiltering
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            ' The V23 and V40 stages get Nothing as their destination. Only the V40-to-V322 stage
            ' sees the caller's dest, which it receives ByRef.
            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, CType(Nothing, DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering))
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertItem(objDestV23, CType(Nothing, DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.CIPFiltering))
            objDestV322 = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertItem(objDest, dest)

            Return objDestV322
        End Function

        ''' <summary>
        ''' Takes no destination: each stage takes only the previous stage's result, and the method
        ''' returns what the V40-to-V322 stage gives back.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objDest As DRADEVIO.bt.psa.v4.DataObjectV40.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim objDestV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim dest As DRADEVIO.bt.psa.v4.DataObjectV322.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            objDestV23 = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
            objDest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV40.Admin.CIPFiltering.ConvertList(objDestV23)
            dest = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V40toV322.Admin.CIPFiltering.ConvertList(objDest)

            Return dest
        End Function
    End Class
End Namespace

' Converts V20 network IP filtering settings and filtering address ranges to V51. Each value goes
' through the V20 to V23, V23 to V30 and V30tov51 converters in that order.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject
Imports V23Convert = DRADEVIO.bt.psa.v2.DataConvertV23
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports V31Convert = DRADEVIO.bt.psa.v3.DataConvertV30
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV30
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51
Imports V50Convert = DRADEVIO.bt.psa.v4.DataConvertV51

Namespace V20tov51.Admin
    ''' <summary>Class that implementing the convert CIPFiltering</summary>
    Public Class CIPFiltering
        ''' <summary>Convert CIPFiltering value</summary>
        Public Shared Function ConvertItem(ByVal source As V20.Device.AdminSetting.Network.CIPFiltering, ByRef dest As V51.Device.AdminSetting.Network.CIPFiltering) As V51.Device.AdminSetting.Network.CIPFiltering
            ' The intermediate stages get Nothing as their destination. dest is passed only to the
            ' last step, which produces the returned object.
            Return V50Convert.UnityToUnity.V30tov51.Admin.CIPFiltering.ConvertItem _
            (
                V31Convert.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem _
                (
                    V23Convert.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, Nothing),
                    Nothing
                ),
                dest
            )
        End Function

        ''' <summary>Convert instance of class CFilteringAddressRange from source</summary>
        Public Shared Function ConvertList(ByVal source As V20.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As V51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' No destination is taken, so each stage returns a new range object built from the
            ' previous one, and the last of these is returned.
            Return V50Convert.UnityToUnity.V30tov51.Admin.CIPFiltering.ConvertList _
            (
                V31Convert.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList _
                (
                    V23Convert.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
                )
            )
        End Function
    End Class
End Namespace

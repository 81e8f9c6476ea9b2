' Converts V4.1 IP filtering settings to V2.3 by going through V30 first, once for the whole
' filtering object and once for its address-range parameter. Each method calls the v4 V41toV30
' converter, then hands that result to the v3 V30toV23 converter.
Option Explicit On
Option Strict On


Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Imports DataObjectV20 = DRADEVIO.bt.psa.v2.DataObject
Imports DataObjectV23 = DRADEVIO.bt.psa.v2.DataObjectV23
Imports DataConvertV323 = DRADEVIO.bt.psa.v3.DataConvertV30
Imports DataObjectV41 = DRADEVIO.bt.psa.v4.DataObjectV41

Namespace V41toV23.Admin

    Public Class CIPFiltering

        Public Shared Function ConvertItem( _
                    ByVal source As DataObjectV41.Device.AdminSetting.Network.CIPFiltering, _
                    ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) _
                        As DataObjectV23.Device.AdminSetting.Network.CIPFiltering

            Dim result1 As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            Dim result2 As V3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering

            ' Passing Nothing lets the V30 step create its own intermediate, so only the final V23
            ' step sees the caller's dest.
            result2 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
            result1 = DataConvertV323.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(result2, dest)

            Return result1
        End Function

        Public Shared Function ConvertList( _
                    ByVal sourceList As DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) _
                        As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            Dim result2 As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Dim result3 As V3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

            ' ConvertList takes no destination. The V23 range object returned is whatever the
            ' V30toV23 converter builds, and nothing checks for Nothing between the two hops.
            result3 = v4.DataConvertV41.UnityToUnity.V41toV30.Admin.CIPFiltering.ConvertList(sourceList)
            result2 = DataConvertV323.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(result3)

            Return result2
        End Function
    End Class
End Namespace

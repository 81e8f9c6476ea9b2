' Converts V345 IP filtering settings and filtering address ranges to V23 form. It runs the
' V345toV30 converter and passes that result to the V30toV23 converter.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v2.DataObjectV23
Imports DRADEVIO.bt.psa.v4.DataObjectV345

Namespace V345toV23.Admin
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As DataObjectV345.Device.AdminSetting.Network.CIPFiltering, _
                                            ByRef dest As V2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
            ' Only the second stage gets the caller's dest; the V30 intermediate is created with
            ' no target.
            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(UnityToUnity.V345toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As DataObjectV345.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(UnityToUnity.V345toV30.Admin.CIPFiltering.ConvertList(sourceList))
        End Function
    End Class
End Namespace

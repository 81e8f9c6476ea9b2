' Converts IP filtering settings and filtering address ranges from the v2 model to the V50 model
' through three chained converters: V20toV23, then V23toV30, then V30toV50. Each step's returned
' object is the input of the next, and a caller's dest, where one exists, is handed only to the
' last step.
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter

Namespace V20toV50.Admin
    Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            ' Both intermediate targets start as Nothing. The V23 and V30 steps each receive one
            ' of them, while the final V50 step receives the caller's dest.
            Dim objV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objV30 As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim objIPFiltering As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, objV23), objV30), dest)

            Return objIPFiltering
        End Function
        ''' <summary>
        ''' This method has no destination parameter, so the three steps are linked only by their
        ''' return values, and the V30toV50 result is returned.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As CFilteringAddressRange
            Dim objFilteringAddressRange As CFilteringAddressRange = DRADEVIO.bt.psa.v4.DataConvertV72.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)))
            Return objFilteringAddressRange
        End Function
    End Class
End Namespace

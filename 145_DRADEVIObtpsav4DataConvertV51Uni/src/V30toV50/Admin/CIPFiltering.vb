' Passes 3.0 IP filtering settings and filtering address ranges to the DataConvertV50 converter to
' get their 5.0 types, adding nothing on the way.
Namespace V30toV50.Admin
    ''' <summary>
    ''' Forwards to DataConvertV50's class of the same name.
    ''' </summary>
    Public Class CIPFiltering

        ''' <summary>
        ''' The ByRef dest is forwarded in the same position, and the returned 5.0 object comes
        ''' straight from the target.
        ''' </summary>
        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(source, dest)
        End Function

        ''' <summary>
        ''' By its declared types this handles one address range object rather than a collection.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            Return Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(source)
        End Function

    End Class
End Namespace

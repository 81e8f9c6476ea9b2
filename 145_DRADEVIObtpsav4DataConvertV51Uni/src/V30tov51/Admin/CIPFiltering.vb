' Produces 5.1 IP filtering settings and filtering address ranges from 3.0 data by chaining
' DataConvertV50's 3.0-to-5.0 conversion into the V50tov51 converter. Only the 5.1 step sees the
' caller's destination.
Namespace V30tov51.Admin
    ''' <summary>
    ''' Goes from 3.0 to 5.1 through 5.0: DataConvertV50's V30toV50, then V50tov51.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.CIPFiltering
            ' The 5.0 step is called with Nothing as its dest, and its result becomes the source
            ' for the 5.1 step, which also receives the caller's ByRef dest.
            Return V50tov51.Admin.CIPFiltering.ConvertItem(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV51.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' By its declared types this converts a single address range, first to 5.0 and then to
            ' 5.1.
            Return V50tov51.Admin.CIPFiltering.ConvertList(Global.DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(sourceList))
        End Function

    End Class
End Namespace

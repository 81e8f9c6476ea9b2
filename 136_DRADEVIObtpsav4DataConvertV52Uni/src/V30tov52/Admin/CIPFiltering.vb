Namespace V30tov52.Admin
    ''' <summary>
    ''' Goes from 3.0 to 5.2 through 5.0: V30toV50, then V50tov52.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering
            ' The 5.0 intermediate is always new, since Nothing is its target; dest is handed only
            ' to the second step.
            Return V50tov52.Admin.CIPFiltering.ConvertItem(V30toV50.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The range conversion takes no target, so the result is whatever the second step
            ' returns.
            Return V50tov52.Admin.CIPFiltering.ConvertList(V30toV50.Admin.CIPFiltering.ConvertList(sourceList))
        End Function

    End Class
End Namespace

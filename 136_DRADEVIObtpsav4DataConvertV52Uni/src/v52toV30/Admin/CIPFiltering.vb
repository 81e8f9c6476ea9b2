' Converts 5.2 IP filtering settings down to 3.0 by chaining two existing converters. Each method
' first runs the v52toV50 conversion with Nothing as its destination, which yields a new
' intermediate 5.0 object, then hands that object on.
Namespace v52toV30.Admin
    ''' <summary>
    ''' Goes from 5.2 to 3.0 through 5.0: v52toV50, then V50toV30.
    ''' </summary>
    Public Class CIPFiltering

        Public Shared Function ConvertItem(ByVal source As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.CIPFiltering, ByRef dest As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            ' Only the final step sees the caller's dest; the intermediate object is not kept.
            Return V50toV30.Admin.CIPFiltering.ConvertItem(v52toV50.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
        End Function

        Public Shared Function ConvertList(ByVal sourceList As Global.DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Global.DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' The list is converted whole at each step, so the 3.0 result is built from the
            ' intermediate 5.0 list.
            Return V50toV30.Admin.CIPFiltering.ConvertList(v52toV50.Admin.CIPFiltering.ConvertList(sourceList))
        End Function

    End Class
End Namespace

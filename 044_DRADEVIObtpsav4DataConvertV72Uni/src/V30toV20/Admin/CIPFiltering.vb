' Converts V30 IP filtering settings and their address-range parameter to V20 by going through
' V23. The V30toV23 Admin converter runs first, then the v2 library's V23-to-V20 converter. No
' state is shared; each call works on a local intermediate.
Option Strict On
Option Explicit On
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network

Namespace V30toV20.Admin
    Public Class CIPFiltering
        ''' <summary>
        ''' Convert single structure from V30 to V20
        ''' </summary>
        Public Shared Function ConvertItem(source As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = source
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing

            ' Starting destTemp at Nothing means the V23 stage's return value is what the V20
            ' stage works on; the caller's dest is used only in that second call.
            destTemp = V30toV23.Admin.CIPFiltering.ConvertItem(sourceTemp, destTemp)

            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(destTemp, dest)

        End Function
        ''' <summary>
        ''' Address ranges take no destination argument; each stage's return value is simply passed
        ''' to the next.
        ''' </summary>
        Public Shared Function ConvertList(ByVal sourceList As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As Parameter.CFilteringAddressRange
            Dim sourceTemp As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = sourceList
            Dim destTemp As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = Nothing

            destTemp = V30toV23.Admin.CIPFiltering.ConvertList(sourceTemp)

            ' The V20 range returned here comes directly from the V23-to-V20 converter.
            Return v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(destTemp)

        End Function
    End Class
End Namespace

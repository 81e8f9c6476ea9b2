' Converts IP filtering settings and single filtering address ranges from V2.0 to V6.1.2 by
' chaining the V2.0→V2.3, V2.3→V3.0 and V3.0→V6.1.2 stage converters.
Option Strict On

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

Namespace V20toV612.Admin
	Public Class CIPFiltering
        Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.CIPFiltering
            Dim oPreSource As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = source
            Dim oPreSourceV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = Nothing
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
            Dim oDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = Nothing
            ' The intermediate destinations stay Nothing; each stage's returned object feeds the
            ' next.
            oPreDest = V23toV30.Admin.CIPFiltering.ConvertItem(V20toV23.Admin.CIPFiltering.ConvertItem(oPreSource, oPreSourceV23), oDest)

            ' Only the final stage gets the caller's ByRef dest.
            Return (V30toV612.Admin.CIPFiltering.ConvertItem(oPreDest, dest))
        End Function

        ''' <summary>
        ''' Address ranges take no destination argument: each stage returns the converted range,
        ''' which becomes the next stage's input.
        ''' </summary>
        Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV612.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
            ' 変換
            Dim oPreDest As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V23toV30.Admin.CIPFiltering.ConvertList(V20toV23.Admin.CIPFiltering.ConvertList(source))

            ' The range reaches V6.1.2 from the V3.0 object built just above.
            Return (V30toV612.Admin.CIPFiltering.ConvertList(oPreDest))
        End Function
    End Class
End Namespace

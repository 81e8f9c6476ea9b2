' Converts IP filtering settings and their address ranges from V50 to V20 by chaining the V50→V30,
' V30→V23 and V23→V20 converters. New intermediate objects are created at each step, and only the
' final step sees the caller's target.
Imports DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network

Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV30
Imports DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V30toV23

Imports DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity
Namespace V50toV20.Admin
''' <summary>
''' IPフィルタリング；V5→V2
''' </summary>
Public Class CIPFiltering
#Region "IP Filtering"

    ''' <summary>
    ''' 項目変換処理（V5→V2.0）
    ''' </summary>
    Public Shared Function ConvertItem( _
                        ByVal source As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering, _
                        ByRef dest As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering) _
                        As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering

        ' Both intermediate conversions start from Nothing targets. dest is passed ByRef only to
        ' the V23→V20 step, so that step decides whether dest is filled or replaced, and its
        ' result is returned.
        Dim destIPFiltering As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering = V50toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering = V30toV23.Admin.CIPFiltering.ConvertItem(destIPFiltering, Nothing)
        Dim ret As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.CIPFiltering = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertItem(oV23, dest)
        Return ret

    End Function
#End Region
#Region "CIpFilteringAddressRange"

    ''' <summary>
    ''' 項目変換処理（V5→V2.0)
    ''' </summary>
    Public Shared Function ConvertList( _
                        ByVal sourceList As DRADEVIO.bt.psa.v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange _
                        ) As DRADEVIO.bt.psa.v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        ' Address ranges take the same path, innermost call first: V50→V30, then V30→V23. No
        ' target is supplied at any stage, so each result is a new object.
        Dim oV23 As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange = V30toV23.Admin.CIPFiltering.ConvertList(V50toV30.Admin.CIPFiltering.ConvertList(sourceList))

        ' The V23→V20 step produces the returned range object.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V23toV20.Admin.CIPFiltering.ConvertList(oV23)
    End Function

#End Region

End Class
End Namespace

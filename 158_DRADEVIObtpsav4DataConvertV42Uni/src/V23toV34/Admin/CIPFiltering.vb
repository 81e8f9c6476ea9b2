' Converts IP filtering settings from V23 to V34 by routing them through the V30 model: each
' method runs the V23toV30 converter and feeds its output to the V30toV34 converter, returning
' that converter's result unchanged.
Namespace V23toV34.Admin
Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.CIPFiltering

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(source, Nothing)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertItem(tempItem, dest)

        Return destItem
    End Function

    ''' <summary>
    ''' Unlike ConvertItem, neither hop here receives a destination, only the address range. The
    ''' result is therefore always the object returned by the V30toV34 ConvertList, never an update
    ''' of something the caller already holds.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As DRADEVIO.bt.psa.v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        Dim destItem As DRADEVIO.bt.psa.v4.DataObjectV34.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

        Dim tempItem As DRADEVIO.bt.psa.v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
        tempItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(source)

        destItem = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V30toV34.Admin.CIPFiltering.ConvertList(tempItem)

        Return destItem
    End Function


End Class
End Namespace

' Brings v2 IP filtering settings up to the V50 model by passing them through three converters in
' a fixed order: V20toV23, then V23toV30 from the V30 conversion library, then V30toV50 from this
' library. Each step's output is the next step's only input, and neither intermediate is kept
' after the call.
Namespace V20toV50.Admin
  Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v2.DataObject.Device.AdminSetting.Network.CIPFiltering, _
                                       ByRef dest As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV50.Device.AdminSetting.Network.CIPFiltering
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering
      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertItem(source, CType(Nothing, v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering))
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertItem(tmpObj, CType(Nothing, v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering))
      ' Only this last step receives the caller's ByRef dest; the earlier steps get a typed
      ' Nothing as their destination.
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertItem(tmpObjV30, dest)
    End Function
    ''' <summary>
    ''' Address ranges need no destination: each stage's return value is the sole input of the next,
    ''' and the V30toV50 result is returned.
    ''' </summary>
    Public Shared Function ConvertList(ByVal source As v2.DataObject.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV50.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      Dim tmpObj As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      Dim tmpObjV30 As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange

      tmpObj = v2.DataConvertV23.UnityToUnity.V20toV23.Admin.CIPFiltering.ConvertList(source)
      tmpObjV30 = v3.DataConvertV30.UnityToUnity.V23toV30.Admin.CIPFiltering.ConvertList(tmpObj)
      Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V30toV50.Admin.CIPFiltering.ConvertList(tmpObjV30)
    End Function
  End Class
End Namespace

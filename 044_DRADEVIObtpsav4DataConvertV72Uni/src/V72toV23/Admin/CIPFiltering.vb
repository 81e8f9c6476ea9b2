' Converts V72 IP filtering settings and filtering address ranges to V23 by passing them through
' the V72toV30 converter and then the V30toV23 converter; no field is mapped here.
Imports DRADEVIO.bt.psa.v2
Imports DRADEVIO.bt.psa.v3

Namespace V72toV23.Admin
Public Class CIPFiltering

  Public Shared Function ConvertItem(ByVal source As DataObjectV72.Device.AdminSetting.Network.CIPFiltering, ByRef dest As DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As DataObjectV23.Device.AdminSetting.Network.CIPFiltering
    ' The V30 object is new because Nothing is passed as its dest.
    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(V72toV30.Admin.CIPFiltering.ConvertItem(source, Nothing), dest)
  End Function

  Public Shared Function ConvertList(ByVal sourceList As DataObjectV72.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
    Return DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(V72toV30.Admin.CIPFiltering.ConvertList(sourceList))
  End Function
End Class
End Namespace

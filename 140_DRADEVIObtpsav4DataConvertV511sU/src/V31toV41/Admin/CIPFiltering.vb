' Forwards V31-to-V41 IP filtering conversion, for both the whole setting and an address range, to
' the class with the same name under DataConvertV41.UnityToUnity, returning its result unchanged.
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network.Parameter
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.AdminSetting.Network.Parameter

Namespace V31toV41.Admin
  Public Class CIPFiltering

    Public Shared Function ConvertItem(source As v3.DataObjectV31.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering) As v4.DataObjectV41.Device.AdminSetting.Network.CIPFiltering
      ' dest is ByRef and is passed through, so the callee may assign the caller's variable.
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(source As v3.DataObjectV31.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v4.DataObjectV41.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ' The range is converted into a new V41 object, since no destination is passed.
      Return DataConvertV41.UnityToUnity.V31toV41.Admin.CIPFiltering.ConvertList(source)
    End Function

  End Class

End Namespace

' Converts IP filtering settings and filtering address ranges from V30 to V23 by forwarding each
' call unchanged to the V30-to-V23 CIPFiltering converter of the DataConvertV30 library.
Option Strict On
Option Explicit On

Namespace V30toV23.Admin
  Public Class CIPFiltering
    Public Shared Function ConvertItem(ByVal source As v3.DataObjectV30.Device.AdminSetting.Network.CIPFiltering, ByRef dest As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering) As v2.DataObjectV23.Device.AdminSetting.Network.CIPFiltering
      ' Because dest is ByRef, any object the library assigns to it replaces the caller's
      ' variable.
      ConvertItem = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertItem(source, dest)
    End Function

    Public Shared Function ConvertList(ByVal sourceList As v3.DataObjectV30.Device.AdminSetting.Network.Parameter.CFilteringAddressRange) As v2.DataObjectV23.Device.AdminSetting.Network.Parameter.CFilteringAddressRange
      ConvertList = v3.DataConvertV30.UnityToUnity.V30toV23.Admin.CIPFiltering.ConvertList(sourceList)
    End Function
  End Class
End Namespace

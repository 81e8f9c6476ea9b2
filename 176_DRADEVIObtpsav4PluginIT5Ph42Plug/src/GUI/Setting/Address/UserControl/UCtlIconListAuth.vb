' Declares the UCtlIconListAuth class with no members in the same namespace as the address icon
' list, so it adds no behaviour, and its imported namespaces are not referenced.
Imports DRADEVIO.bt.psa.v4.PSLibrary
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.Control
Imports DRADEVIO.bt.psa.v4.Plugin.IT5Ph42Plugin.GUI.Setting.Address.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectInterface
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.CoreModel.DeviceSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Auth.Setting.AuthSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Auth.Setting

Namespace GUI.Setting.Address.UserControl
Public Class UCtlIconListAuth

End Class
End Namespace

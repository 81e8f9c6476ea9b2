Imports DRADEVIO.bt.psa.v4.DataObjectV61.Common

Namespace AdminSetting.Network
End Namespace

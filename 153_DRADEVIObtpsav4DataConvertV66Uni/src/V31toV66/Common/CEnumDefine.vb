Imports DRADEVIO.bt.psa.v4.DataObjectV66.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device.Common
Namespace V31toV66.Common
'**************************************************
'* Descryption: List of class which convert enum 
'**************************************************
Public Class CEnumDefine

End Class
End Namespace

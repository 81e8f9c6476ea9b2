Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData


Namespace V30toV53.DeviceManagement
    Partial Public Class CDeviceManagement


    End Class
End Namespace

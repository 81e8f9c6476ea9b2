' Extends the V30B device object with per-device maintenance state: target device lists, target
' relation lists and two Boolean lists named for selection and sync. All four collections start
' empty and non-null, so callers can add to them without null checks.
Imports DRADEVIO.bt.psa.v2.Main.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v2.Main.Sdk2Com
Imports DRADEVIO.bt.psa.v2.Main.config

Namespace MaintenanceData
    Public Class CMaintenanceDevice
        Inherits v3.DataObjectV30B.CDevice

        Public TargetDeviceCollection As New CTargetDeviceCollection
        Public DataSelected As CBooleanCollection
        Public DataSync As CBooleanCollection
        Public TargetRelationListList As New CTargetRelationCollectionCollection

        Public Sub New()
            DataSelected = New CBooleanCollection
            DataSync = New CBooleanCollection
        End Sub
    End Class

End Namespace

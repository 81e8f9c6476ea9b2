Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace GUI
    ''' <summary>
    ''' What the wizard's pages hand on: the devices it runs over, the devices read and written,
    ''' the certificate entries being edited with their target devices, and the log folder.
    ''' </summary>
    Public Class CWizardSetting
        Public Property TargetDeviceManagementInfoList As CDeviceManagementInfoCollection
        Public Property DeviceList As New v3.DataObjectV30B.CDeviceList
        Public Property MaintenanceDevice As New MaintenanceData.CMaintenanceDevice
        Public Property LogFolder As String
        ''' <summary>True skips the write-result page (FWizardMain goes on to the next page).</summary>
        Public Property SkipDestinationConfirm As Boolean
    End Class
End Namespace

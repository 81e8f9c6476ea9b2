' Wraps one device for saving: a summary header plus the full device and management data. The
' two-argument constructor fills both from the given sources.
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v3.BackupOpSpPh10.MfpData.DeviceManagement

Namespace BackupOpSpPh10.MfpData
Public Class MfpInfo

    Public Header As New MfpDataHeader

    ''' <summary>
    ''' When serialized, the attribute places this element in the given XML namespace.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="DRADEVIO.bt.psa.v2.DataObject")> _
    Public IntegratedMfpData As V2MfpData
    <System.Xml.Serialization.XmlElementAttribute(Namespace:="DRADEVIO.PSA.Tigris.Device.Info")> _
    Public NotIntegratedMfpData As Object


    Public Sub New()

    End Sub
    Public Sub New(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As DRADEVIO.bt.psa.v3.DataObjectOpSpPh10.CDevice)

        Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
        Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
        Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
        Header.HostName = _DeviceManagementInfo.HostAddress
        ' HostName and IPAddress both take HostAddress, so they always match after construction.
        Header.IPAddress = _DeviceManagementInfo.HostAddress
        Header.MacAddress = _DeviceManagementInfo.MacAddress
        Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
        Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
        Header.RegistryGroupName = _DeviceManagementInfo.GroupName
        Header.SysObjectId = _DeviceManagementInfo.SysObjectId

        ' Stores copies, so later edits to the arguments do not change this object.
        ' NotIntegratedMfpData stays Nothing.
        IntegratedMfpData = New V2MfpData
        IntegratedMfpData.Device = _Device.Copy
        IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy

    End Sub

End Class
End Namespace

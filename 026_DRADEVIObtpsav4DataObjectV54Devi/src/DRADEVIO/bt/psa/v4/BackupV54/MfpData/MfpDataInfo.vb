' Defines the data kept per device in a backup record: a header of plain strings identifying the
' device and its credentials, the integrated data built from a device and its management info, and
' a typed list of such records. The second MfpInfo constructor fills the header from the
' management info once and stores the results of both sources' Copy methods rather than the passed
' objects. The XmlElement attributes put the two data members into their own XML namespaces when a
' record is serialized with XmlSerializer.
Imports DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV54

Namespace Global.DRADEVIO.bt.psa.v4.BackupV54.MfpData
Public Class MfpDataHeader
  Public DisplayDeviceName As String = ""
  Public ProjectDeviceName As String = ""
  ''' <summary>
  ''' Fields without an initializer stay Nothing until the MfpInfo constructor assigns them. The
  ''' three with initializers start as empty strings, and ProjectDeviceName is not assigned by
  ''' either constructor.
  ''' </summary>
  Public FirmwareVersion As String
  Public RegistryDeviceName As String
  Public RegistryGroupName As String
  Public IPAddress As String
  Public HostName As String
  Public SysObjectId As String
  Public OpenApiPassword As String
  Public AdminPassword As String
  Public MacAddress As String = ""

End Class
Public Class MfpInfo
  Public Header As MfpDataHeader

  <System.Xml.Serialization.XmlElement([Namespace]:="DRADEVIO.bt.psa.v2.DataObject")> _
  Public IntegratedMfpData As V2MfpData

  <System.Xml.Serialization.XmlElement([Namespace]:="DRADEVIO.PSA.Tigris.Device.Info")> _
  Public NotIntegratedMfpData As Object

  ''' <summary>
  ''' XmlSerializer needs this parameterless constructor. It only creates an empty header and leaves
  ''' IntegratedMfpData and NotIntegratedMfpData as Nothing.
  ''' </summary>
  Public Sub New()
    Header = New MfpDataHeader
  End Sub
  Public Sub New(ByVal _DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo, ByVal _Device As CDevice)
    Header = New MfpDataHeader
    Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
    Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
    Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
    ' HostName and IPAddress both receive HostAddress, so the two header fields start out equal.
    ' Header values are taken once here and are not refreshed from IntegratedMfpData afterwards.
    Header.HostName = _DeviceManagementInfo.HostAddress
    Header.IPAddress = _DeviceManagementInfo.HostAddress
    Header.MacAddress = _DeviceManagementInfo.MacAddress
    Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
    Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
    Header.RegistryGroupName = _DeviceManagementInfo.GroupName
    Header.SysObjectId = _DeviceManagementInfo.SysObjectId
    IntegratedMfpData = New V2MfpData
    IntegratedMfpData.Device = _Device.Copy
    IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy
  End Sub
End Class
Public Class MfpInfoList
  Inherits System.Collections.CollectionBase

  Public Default Property Item(ByVal index As Integer) As MfpInfo
    Get
      Return CType(MyBase.List(index), MfpInfo)
    End Get
    Set(ByVal Value As MfpInfo)
      MyBase.List(index) = Value
    End Set
  End Property

  Public Function Add(ByVal value As MfpInfo) As Integer
    Return MyBase.List.Add(value)
  End Function
  Public Function IndexOf(ByVal value As MfpInfo) As Integer
    Return MyBase.List.IndexOf(value)
  End Function
  Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
    MyBase.List.Insert(index, value)
  End Sub
  Public Sub Remove(ByVal value As MfpInfo)
    MyBase.List.Remove(value)
  End Sub
  Public Function Contains(ByVal value As MfpInfo) As Boolean
    Return MyBase.List.Contains(value)
  End Function
End Class
Public Class V2MfpData

  Public Device As CDevice
  Public DeviceManagementInfo As DeviceManagement.CBackupDeviceManagementInfo
End Class
End Namespace

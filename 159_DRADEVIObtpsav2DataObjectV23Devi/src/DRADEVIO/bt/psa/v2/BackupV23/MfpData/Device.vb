' Packages one device's backup. MfpInfo pairs an MfpDataHeader of identity and credential fields
' with one of two payloads: an integrated V2MfpData, which holds a CDevice and a
' CBackupDeviceManagementInfo, or an untyped non-integrated payload. MfpInfoList holds these
' entries as a typed list. The two-argument MfpInfo constructor is the path that fills both the
' header and the integrated payload from a management record and a device. The XmlElement
' attributes place each payload in its own XML namespace.
Imports DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports System
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.BackupV23.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.DataObject

Namespace Global.DRADEVIO.bt.psa.v2.BackupV23.MfpData
#Region "MfpInfoList"
	Public Class MfpInfoList
		Inherits CollectionBase

		Default Public Property Item(ByVal index As Integer) As MfpInfo
			Get
				Return CType(List(index), MfpInfo)
			End Get
			Set(ByVal Value As MfpInfo)
				List(index) = Value
			End Set
		End Property

		Public Function Add(ByVal value As MfpInfo) As Integer
			Return List.Add(value)
		End Function

		Public Function IndexOf(ByVal value As MfpInfo) As Integer
			Return list.IndexOf(value)
		End Function

		Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
			list.Insert(index, value)
		End Sub

		Public Sub Remove(ByVal value As MfpInfo)
			list.Remove(value)
		End Sub

		Public Function Contains(ByVal value As MfpInfo) As Boolean
			Return list.Contains(value)
		End Function
	End Class
#End Region

#Region "MfpDataHeader"
	Public Class MfpDataHeader
		''' <summary>
		''' DisplayDeviceName, ProjectDeviceName and MacAddress start as ""; the other header fields
		''' stay Nothing until assigned.
		''' </summary>
		Public DisplayDeviceName As String = ""
		Public ProjectDeviceName As String = ""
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
#End Region

#Region "MfpInfo"
	Public Class MfpInfo
		Public Header As MfpDataHeader
		''' <summary>
		''' The two payload fields are alternatives, and both constructors leave
		''' NotIntegratedMfpData as Nothing.
		''' </summary>
		<XmlElement(Namespace:="DRADEVIO.bt.psa.v2.DataObject")> _
		Public IntegratedMfpData As V2MfpData
		<XmlElement(Namespace:="DRADEVIO.PSA.Tigris.Device.Info")> _
		Public NotIntegratedMfpData As Object
		''' <summary>
		''' This constructor keeps Header non-Nothing. XmlSerializer also needs a public
		''' parameterless constructor to rebuild the object.
		''' </summary>
		Public Sub New()
			Header = New MfpDataHeader
		End Sub
		Public Sub New(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice)
			Header = New MfpDataHeader
			' _DeviceManagementInfo, its AdminInfo and its OpenApiInfo must all be non-Nothing, or
			' these reads throw NullReferenceException.
			Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
			Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
			Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
			' HostName and IPAddress both receive HostAddress, so the header holds the same value
			' twice. ProjectDeviceName is not set here and stays "".
			Header.HostName = _DeviceManagementInfo.HostAddress
			Header.IPAddress = _DeviceManagementInfo.HostAddress
			Header.MacAddress = _DeviceManagementInfo.MacAddress
			Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
			Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
			Header.RegistryGroupName = _DeviceManagementInfo.GroupName
			Header.SysObjectId = _DeviceManagementInfo.SysObjectId

			' The payload stores what each Copy returns instead of the arguments themselves.
			IntegratedMfpData = New V2MfpData
			IntegratedMfpData.Device = _Device.Copy()
			IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy()
		End Sub
	End Class

    Public Class V2MfpData
        Public Device As DRADEVIO.bt.psa.v2.DataObjectV23.CDevice
        Public DeviceManagementInfo As CBackupDeviceManagementInfo
    End Class

#End Region
End Namespace

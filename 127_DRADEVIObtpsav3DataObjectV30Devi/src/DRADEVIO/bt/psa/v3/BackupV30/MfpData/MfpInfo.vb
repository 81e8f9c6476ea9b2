' Wraps one backed-up device for XML storage. MfpInfo pairs a header of identifying text with the
' device's data objects, and MfpInfoList is a typed list of such records. The two-argument
' constructor fills the header from a CBackupDeviceManagementInfo. It also stores the Copy results
' of that object and of the CDevice in a V2MfpData, which is serialized under its own XML
' namespace.
Imports DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30
Imports DRADEVIO.bt.psa.v3.BackupV30.MfpData.DeviceManagement

Namespace Global.DRADEVIO.bt.psa.v3.BackupV30.MfpData
    Public Class MfpDataHeader
        ''' <summary>
        ''' Only these three fields start as empty strings; the rest stay Nothing until assigned.
        ''' The constructor below never sets ProjectDeviceName.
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

    Public Class MfpInfo
        Public Header As MfpDataHeader
        <Xml.Serialization.XmlElement(Namespace:="DRADEVIO.bt.psa.v2.DataObject")> _
        Public IntegratedMfpData As V2MfpData
        <Xml.Serialization.XmlElement(Namespace:="DRADEVIO.PSA.Tigris.Device.Info")> _
        Public NotIntegratedMfpData As Object

        ''' <summary>
        ''' XmlSerializer needs a public parameterless constructor to rebuild instances. This one
        ''' also gives a new instance a header to fill.
        ''' </summary>
        Public Sub New()
            Me.Header = New MfpDataHeader
        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As CDevice)
            Me.Header = New MfpDataHeader()

            '◆　ヘッダー情報の設定
            With Me.Header
                ' _DeviceManagementInfo, its AdminInfo and its OpenApiInfo are all read directly,
                ' so none of them may be Nothing; _Device is likewise used without a check below.
                .AdminPassword = _DeviceManagementInfo.AdminInfo.Password
                .DisplayDeviceName = _DeviceManagementInfo.ModelName
                .FirmwareVersion = _DeviceManagementInfo.FWVersion
                ' HostName and IPAddress both receive HostAddress, so the two fields match in
                ' records built here until someone changes one of them.
                .HostName = _DeviceManagementInfo.HostAddress
                .IPAddress = _DeviceManagementInfo.HostAddress
                .MacAddress = _DeviceManagementInfo.MacAddress
                .OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
                .RegistryDeviceName = _DeviceManagementInfo.RegisterName
                .RegistryGroupName = _DeviceManagementInfo.GroupName
                .SysObjectId = _DeviceManagementInfo.SysObjectId
            End With

            Me.IntegratedMfpData = New V2MfpData()
            ' Stores the results of Copy, not the caller's references.
            Me.IntegratedMfpData.Device = _Device.Copy
            Me.IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy
        End Sub

    End Class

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
            Return List.IndexOf(value)
        End Function
        Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
            List.Insert(index, value)
        End Sub
        Public Sub Remove(ByVal value As MfpInfo)
            List.Remove(value)
        End Sub
        Public Function Contains(ByVal value As MfpInfo) As Boolean
            Return List.Contains(value)
        End Function
    End Class

    Public Class V2MfpData
        Public Device As CDevice
        Public DeviceManagementInfo As CBackupDeviceManagementInfo
    End Class
End Namespace

' Defines the shape of backed-up device data for XML serialization: a header of identifying text,
' a body that is either the integrated pair of device and management info or an untyped object,
' and a typed list of such entries. The two-argument MfpInfo constructor fills the header from the
' management info and stores copies of both inputs as the integrated body.
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.Backup.MfpData.DeviceManagement


Namespace Global.DRADEVIO.bt.psa.v2.Backup.MfpData
    Public Class MfpDataHeader

        ''' <summary>
        ''' Only the two display names and the MAC address start as empty strings; the other header
        ''' fields stay Nothing until set.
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

        Public Header As New MfpDataHeader

        ''' <summary>
        ''' Each body element is written under its own XML namespace, set by these attributes.
        ''' </summary>
        <Xml.Serialization.XmlElement(Namespace:="DRADEVIO.bt.psa.v2.DataObject")> _
       Public IntegratedMfpData As V2MfpData

        <Xml.Serialization.XmlElement(Namespace:="DRADEVIO.PSA.Tigris.Device.Info")> _
        Public NotIntegratedMfpData As Object

        ''' <summary>
        ''' A public parameterless constructor is required for XmlSerializer to create instances
        ''' when reading.
        ''' </summary>
        Public Sub New()

        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, _
                       ByVal _Device As CDevice)
            ' Replaces the default header; both HostName and IPAddress come from HostAddress, and
            ' ProjectDeviceName stays empty. AdminInfo and OpenApiInfo of the management info must
            ' not be Nothing.
            Header = New MfpDataHeader()
            Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
            Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
            Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
            Header.HostName = _DeviceManagementInfo.HostAddress
            Header.IPAddress = _DeviceManagementInfo.HostAddress
            Header.MacAddress = _DeviceManagementInfo.MacAddress
            Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
            Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
            Header.RegistryGroupName = _DeviceManagementInfo.GroupName
            Header.SysObjectId = _DeviceManagementInfo.SysObjectId
            Me.IntegratedMfpData = New V2MfpData
            ' Stores each input's Copy rather than the caller's instance.
            Me.IntegratedMfpData.Device = _Device.Copy
            Me.IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy
        End Sub

    End Class

    Public Class MfpInfoList
        Inherits CollectionBase

        Public Sub New()
            MyBase.New()
        End Sub

#Region "標準メソッド"

        Default Public Property Item(ByVal index As Integer) As MfpInfo
            Get
                Dim obj As MfpInfo = CType(List(index), MfpInfo)
                Return obj
            End Get
            Set(ByVal value As MfpInfo)
                List(index) = value
            End Set
        End Property

        'リストに項目を追加する
        Public Function Add(ByVal value As MfpInfo) As Integer
            Dim ret As Integer = List.Add(value)
            Return ret
        End Function

        'リストの項目を検索する
        Public Function IndexOf(ByVal value As MfpInfo) As Integer
            ' MfpInfo does not override Equals, so IndexOf, Remove and Contains match by
            ' reference.
            Dim ret As Integer = List.IndexOf(value)
            Return ret
        End Function

        ' リストに項目を挿入する
        Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
            List.Insert(index, value)
        End Sub

        ' リストの項目を削除する
        Public Sub Remove(ByVal value As MfpInfo)
            List.Remove(value)
        End Sub

        ' リストの項目を、リストに含まれているか調べる
        Public Function Contains(ByVal value As MfpInfo) As Boolean
            Dim ret As Boolean = List.Contains(value)
            Return ret
        End Function

#End Region

    End Class

    Public Class V2MfpData

        Public Device As CDevice
        Public DeviceManagementInfo As CBackupDeviceManagementInfo

        Public Sub New()
        End Sub
    End Class

End Namespace

' Defines the XML-serializable record for one device's backup: a header of identifying fields plus
' a payload. MfpInfo can be built from a management entry and a CDevice. It fills the header from
' the entry and stores copies of both objects in a V2MfpData payload. MfpInfoList is a typed list
' of these records. A second payload member, typed Object with its own XML namespace, holds data
' in the older, non-integrated layout.
Imports DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.BackupV31.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV31
Imports System
Imports System.Collections
Imports System.Collections.Generic
Imports System.Xml.Serialization
Namespace Global.DRADEVIO.bt.psa.v3.BackupV31.MfpData
    ''' <summary>
    ''' Plain public fields that XmlSerializer reads and writes directly. Only DisplayDeviceName,
    ''' ProjectDeviceName and MacAddress have starting values, so the other string fields start as
    ''' Nothing.
    ''' </summary>
    Public Class MfpDataHeader
        Public DisplayDeviceName As String = ""
        ''' <summary>
        ''' インポートするためには、この情報が必要になる
        ''' </summary>
        ''' <remarks></remarks>
        Public ProjectDeviceName As String = ""       '"TandemEngine"
        Public FirmwareVersion As String     ' FW バージョン
        Public RegistryDeviceName As String  ' PrivoVio 上に登録されているデバイス名
        Public RegistryGroupName As String   ' PrivoVio 上のグループ名
        Public IPAddress As String       ' IP アドレス
        Public HostName As String            ' ホスト名
        Public SysObjectId As String         ' SysObjectId
        Public OpenApiPassword As String      '端末をインポートしたときに必要になる情報

        Public AdminPassword As String        '端末をインポートしたとき、制御するには必要な情報

        '先頭の６文字を見て、自装置かそれ以外かを判断する
        Public MacAddress As String = ""      ' MacAddress
    End Class

    Public Class MfpInfo
        ''' <summary>
        ''' The field initializer and both constructors set Header, so a record always has a header,
        ''' even when it is deserialized.
        ''' </summary>
        Public Header As MfpDataHeader = New MfpDataHeader()
        <XmlElement(Namespace:="DRADEVIO.bt.psa.v2.DataObject")>
        Public IntegratedMfpData As V2MfpData ' 統合後 (現行のファイル)
        ''' <summary>
        ''' The two payload members use different XML namespaces, so an element is mapped to one
        ''' member or the other by its namespace. NotIntegratedMfpData is typed Object, so its
        ''' content is not strongly typed here.
        ''' </summary>
        <XmlElement(Namespace:="DRADEVIO.PSA.Tigris.Device.Info")>
        Public NotIntegratedMfpData As Object ' 統合前 (V3.1 までのファイル)

        ''' <summary>
        ''' XmlSerializer needs this parameterless constructor to create instances while reading.
        ''' </summary>
        Public Sub New()
            Me.Header = New MfpDataHeader()
        End Sub

        Public Sub New(ByVal _DeviceManagementInfo As CBackupDeviceManagementInfo, ByVal _Device As CDevice)
            Me.Header = New MfpDataHeader()
            Header.AdminPassword = _DeviceManagementInfo.AdminInfo.Password
            Header.DisplayDeviceName = _DeviceManagementInfo.ModelName
            Header.FirmwareVersion = _DeviceManagementInfo.FWVersion
            ' HostName and IPAddress both take the same HostAddress value. ProjectDeviceName is
            ' not filled here and stays empty.
            Header.HostName = _DeviceManagementInfo.HostAddress
            Header.IPAddress = _DeviceManagementInfo.HostAddress
            Me.Header.MacAddress = _DeviceManagementInfo.MacAddress
            Header.OpenApiPassword = _DeviceManagementInfo.OpenApiInfo.OpenApiPassword
            Header.RegistryDeviceName = _DeviceManagementInfo.RegisterName
            Header.RegistryGroupName = _DeviceManagementInfo.GroupName
            Header.SysObjectId = _DeviceManagementInfo.SysObjectId

            ' Both objects are stored through their Copy methods, so later changes to the
            ' arguments do not reach this record.
            Me.IntegratedMfpData = New V2MfpData()
            Me.IntegratedMfpData.Device = _Device.Copy()
            Me.IntegratedMfpData.DeviceManagementInfo = _DeviceManagementInfo.Copy()
        End Sub
    End Class

    ''' <summary>
    ''' A typed wrapper over CollectionBase. It adds no checks beyond the casts to MfpInfo.
    ''' </summary>
    Public Class MfpInfoList
        Inherits System.Collections.CollectionBase


#Region "基本機能"
        Default Public Property Item(ByVal index As Integer) As MfpInfo
            Get
                Return (CType(List(index), MfpInfo))
            End Get
            Set(ByVal Value As MfpInfo)
                List(index) = Value
            End Set
        End Property
        Public Function Add(ByVal value As MfpInfo) As Integer
            Return (List.Add(value))
        End Function 'Add
        Public Function IndexOf(ByVal value As MfpInfo) As Integer
            Return (List.IndexOf(value))
        End Function 'IndexOf
        Public Sub Insert(ByVal index As Integer, ByVal value As MfpInfo)
            List.Insert(index, value)
        End Sub 'Insert
        Public Sub Remove(ByVal value As MfpInfo)
            List.Remove(value)
        End Sub 'Remove
        Public Function Contains(ByVal value As MfpInfo) As Boolean
            Return (List.Contains(value))
        End Function 'Contains
#End Region

    End Class

    ''' <summary>
    ''' 2016/8/31 データファイルの持ち方を統合することが決定したため、
    ''' 今後は、MfpDataHeader+V2MfpData
    ''' の 2 クラスで 1 リクエストとなる。
    ''' </summary>
    ''' <remarks></remarks>
    Public Class V2MfpData
        ''' <summary>
        ''' Both fields start as Nothing unless set, as the MfpInfo constructor does.
        ''' </summary>
        Public Device As CDevice              'デバイスデータ
        Public DeviceManagementInfo As CBackupDeviceManagementInfo    ' MFP管理情報
    End Class

End Namespace

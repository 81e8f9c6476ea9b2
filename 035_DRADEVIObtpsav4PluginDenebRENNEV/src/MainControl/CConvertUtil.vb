' Copies a device's management information from the v2 plugin object into the backup data object.
' ConvertDeviceManagementInfo assigns each scalar and OpenApiInfo field directly and hands the
' access-permission and load-config collections to two private helpers. The helpers build new
' backup items and map each enum by member name. They skip any item whose FunctionKind name the
' backup EFunction lacks, so the copied lists can be shorter than the source.
Option Strict On
Option Explicit On

Imports BackupData = DRADEVIO.bt.psa.v4.BackupV71.MfpData

Namespace MainControl
    ''' <summary>
    ''' 変換クラス
    ''' </summary>
    Public Class CConvertUtil

        ''' <summary>
        ''' CDeviceManagementInfo を CBackupDeviceManagementInfo へ変換する
        ''' </summary>
        Public Shared Function ConvertDeviceManagementInfo(ByVal source As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As BackupData.DeviceManagement.CBackupDeviceManagementInfo
            ' source, source.AdminInfo and source.OpenApiInfo must not be Nothing. The new
            ' result's AdminInfo and OpenApiInfo are written into directly, so they must exist
            ' once the result is constructed.
            Dim result As New BackupData.DeviceManagement.CBackupDeviceManagementInfo()

            result.AccessLimitOn = source.AccessLimitOn
            ' A Nothing permission list leaves the result's own list as it was created. Otherwise
            ' the converted list is passed through Copy before it is stored.
            If source.AccessPermissionList IsNot Nothing Then result.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy()
            result.AdminInfo.Password = source.AdminInfo.Password
            result.FWVersion = source.FWVersion
            result.GroupName = source.GroupName
            result.HostAddress = source.HostAddress
            result.IsLocalFileManagement = source.IsLocalFileManagement
            result.IsSelected1 = source.IsSelected1
            result.IsSelected2 = source.IsSelected2
            result.KeyIndex = source.KeyIndex
            ' Unlike the permission list, this is assigned unconditionally, so a Nothing source
            ' list stores Nothing.
            result.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
            result.LocalFileName = source.LocalFileName
            result.MacAddress = source.MacAddress
            result.MarketArea = source.MarketArea
            result.ModelName = source.ModelName
            result.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
            result.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
            result.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
            result.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
            result.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
            result.OpenApiInfo.Port = source.OpenApiInfo.Port
            result.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
            result.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
            result.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
            result.OpenApiInfo.Port = source.OpenApiInfo.Port
            result.RegisterName = source.RegisterName
            result.ShowOnList = source.ShowOnList
            result.Status = source.Status
            result.SysName = source.SysName
            result.SysObjectId = source.SysObjectId

            Return result
        End Function

        ''' <summary>
        ''' An empty source gives an empty collection; a Nothing source gives Nothing.
        ''' </summary>
        Private Shared Function convertAccessPermessionList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As BackupData.DeviceManagement.CAccessPermissionCollection
            If sourceList Is Nothing Then Return Nothing
            Dim result As New BackupData.DeviceManagement.CAccessPermissionCollection()

            ' Holds the new backup item being filled, not an item of sourceList.
            Dim sourceItem As BackupData.DeviceManagement.CAccessPermission
            For index As Integer = 0 To sourceList.Count - 1
                sourceItem = New BackupData.DeviceManagement.CAccessPermission()
                ' Enum values are mapped by member name, not by number. The file keeps only the
                ' functions the backup's EFunction defines; the program's other functions are left
                ' out.
                If Not [Enum].IsDefined(GetType(BackupData.DeviceManagement.CEnumDefine.EFunction), sourceList(index).FunctionKind.ToString()) Then Continue For
                ' Parse uses the name that IsDefined just accepted, so it succeeds here.
                ' HavePermission is copied as is.
                sourceItem.FunctionKind = CType([Enum].Parse(GetType(BackupData.DeviceManagement.CEnumDefine.EFunction),
                                                             sourceList(index).FunctionKind.ToString()),
                                                BackupData.DeviceManagement.CEnumDefine.EFunction)
                sourceItem.HavePermission = sourceList(index).HavePermission
                result.Add(sourceItem)
            Next
            Return result
        End Function

        Private Shared Function convertLoadConfigList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As BackupData.DeviceManagement.CLoadConfigCollection
            If sourceList Is Nothing Then Return Nothing

            Dim result As New BackupData.DeviceManagement.CLoadConfigCollection()
            Dim sourceItem As BackupData.DeviceManagement.CLoadConfig
            For index As Integer = 0 To sourceList.Count - 1
                sourceItem = New BackupData.DeviceManagement.CLoadConfig()
                ' Same name-based filter as the permission list: a FunctionKind whose name
                ' EFunction lacks drops the whole load-config entry.
                If Not [Enum].IsDefined(GetType(BackupData.DeviceManagement.CEnumDefine.EFunction), sourceList(index).FunctionKind.ToString()) Then Continue For
                sourceItem.FunctionKind = CType([Enum].Parse(GetType(BackupData.DeviceManagement.CEnumDefine.EFunction),
                                                             sourceList(index).FunctionKind.ToString()),
                                                BackupData.DeviceManagement.CEnumDefine.EFunction)
                sourceItem.CanOperate = sourceList(index).CanOperate
                sourceItem.DoLoad = sourceList(index).DoLoad
                sourceItem.DoWrite = sourceList(index).DoWrite
                sourceItem.LastAccessDate = sourceList(index).LastAccessDate
                ' LoadOption is parsed without a prior IsDefined check, so a name that ELoadOption
                ' lacks makes Enum.Parse throw ArgumentException, and that exception leaves
                ' ConvertDeviceManagementInfo.
                sourceItem.LoadOption = CType([Enum].Parse(GetType(BackupData.DeviceManagement.CEnumDefine.ELoadOption),
                                                           sourceList(index).LoadOption.ToString()),
                                              BackupData.DeviceManagement.CEnumDefine.ELoadOption)
                result.Add(sourceItem)
            Next
            Return result
        End Function
    End Class
End Namespace

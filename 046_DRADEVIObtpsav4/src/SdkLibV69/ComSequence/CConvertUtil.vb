' Converts a v2 plugin device management record into a new v4 backup record by copying each value
' across one field at a time. ConvertDeviceManagementInfo copies plain values directly and hands
' the two config lists to private helpers. Those helpers build fresh v4 collections item by item
' and map enum values by member name rather than by number. The source is only read, and the
' returned target is a new object.
Namespace SdkLibV69.ComSequence
Public Class CConvertUtil
    Public Shared Function ConvertDeviceManagementInfo(ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' The assignments below write into target.AdminInfo and target.OpenApiInfo, so the new
        ' instance must already hold those objects. The source's AdminInfo and OpenApiInfo must
        ' also be set, or the reads throw.
        Dim target As New BackupV69.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        target.AccessLimitOn = source.AccessLimitOn
        ' An unset source.AccessPermissionList leaves the new target's own empty list.
        If source.AccessPermissionList IsNot Nothing Then target.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy()
        target.AdminInfo.Password = source.AdminInfo.Password
        target.FWVersion = source.FWVersion
        target.GroupName = source.GroupName
        target.HostAddress = source.HostAddress
        target.IsLocalFileManagement = source.IsLocalFileManagement
        target.IsSelected1 = source.IsSelected1
        target.IsSelected2 = source.IsSelected2
        target.KeyIndex = source.KeyIndex
        ' Unlike the access list above, this line has no guard: a Nothing source list makes the
        ' helper return Nothing, and target.LoadConfigList becomes Nothing.
        target.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
        target.LocalFileName = source.LocalFileName
        target.MacAddress = source.MacAddress
        target.MarketArea = source.MarketArea
        target.ModelName = source.ModelName
        target.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
        target.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
        target.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
        target.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
        target.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
        target.OpenApiInfo.Port = source.OpenApiInfo.Port
        target.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
        target.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
        target.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
        target.OpenApiInfo.Port = source.OpenApiInfo.Port
        target.RegisterName = source.RegisterName
        target.ShowOnList = source.ShowOnList
        target.Status = source.Status
        target.SysName = source.SysName
        target.SysObjectId = source.SysObjectId
        Return target
    End Function
    ''' <summary>
    ''' Returns Nothing for a Nothing list and an empty collection for an empty one; items keep
    ''' their source order.
    ''' </summary>
    Private Shared Function convertAccessPermessionList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CAccessPermissionCollection
        If sourceList Is Nothing Then
            Return Nothing
        End If
        Dim targetItem As BackupV69.MfpData.DeviceManagement.CAccessPermission
        Dim targetList As New BackupV69.MfpData.DeviceManagement.CAccessPermissionCollection()
        For i As Integer = 0 To sourceList.Count - 1
            targetItem = New DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CAccessPermission()
            ' Maps by name: the v2 value is turned into its member name and parsed as the v4
            ' EFunction member of that name. A value named FAX becomes the v4 member named FAX
            ' whatever its number. A name with no v4 counterpart makes Enum.Parse throw
            ' ArgumentException.
            targetItem.FunctionKind = CType([Enum].Parse(GetType(BackupV69.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList(i).FunctionKind.ToString), BackupV69.MfpData.DeviceManagement.CEnumDefine.EFunction)
            targetItem.HavePermission = sourceList(i).HavePermission
            targetList.Add(targetItem)
        Next
        Return targetList
    End Function
    ''' <summary>
    ''' Handles Nothing and empty lists the same way as the access list helper. Each item is rebuilt
    ''' as a new v4 CLoadConfig carrying the operate, load, write and date values.
    ''' </summary>
    Private Shared Function convertLoadConfigList(ByVal sourceList As v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As DRADEVIO.bt.psa.v4.BackupV69.MfpData.DeviceManagement.CLoadConfigCollection
        If sourceList Is Nothing Then
            Return Nothing
        End If
        Dim targetItem As BackupV69.MfpData.DeviceManagement.CLoadConfig
        Dim targetList As New BackupV69.MfpData.DeviceManagement.CLoadConfigCollection
        For i As Integer = 0 To sourceList.Count - 1
            targetItem = New BackupV69.MfpData.DeviceManagement.CLoadConfig
            targetItem.FunctionKind = CType([Enum].Parse(GetType(BackupV69.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString), BackupV69.MfpData.DeviceManagement.CEnumDefine.EFunction)
            targetItem.CanOperate = sourceList.Item(i).CanOperate
            targetItem.DoLoad = sourceList.Item(i).DoLoad
            targetItem.DoWrite = sourceList.Item(i).DoWrite
            targetItem.LastAccessDate = sourceList.Item(i).LastAccessDate
            ' LoadOption maps by member name the same way as FunctionKind, so the v2 and v4 enums
            ' need matching member names.
            targetItem.LoadOption = CType([Enum].Parse(GetType(BackupV69.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString), BackupV69.MfpData.DeviceManagement.CEnumDefine.ELoadOption)
            targetList.Add(targetItem)
        Next
        Return targetList
    End Function
End Class
End Namespace

' Copies a device-management info object from the v2 plugin types into the BackupV42 types, one
' field at a time. ConvertDeviceManagementInfo builds the new object and passes the two
' collections to private helpers. The helpers create new items one by one, skip any entry whose
' function name the backup enum does not define, and map enum values by member name. Each call
' returns new collections instead of reusing the source's.
Imports DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Namespace SdkLibV42.ComSequence

''' <summary>
''' Holds only Shared members and no state, so it is called without an instance.
''' </summary>
Public Class CConvertUtil

    ''' <summary>
    ''' SDK v2のＤｅｖｉｃｅＭａｎａｇｅｍｅｎｔInfoをバックアップ用のものへ変換
    ''' </summary>
    ''' <param name="source">CDeviceManagementInfo</param>
    ''' <returns>CBackupDeviceManagementInfo</returns>
    Public Shared Function ConvertDeviceManagementInfo(ByVal source As CDeviceManagementInfo) As CBackupDeviceManagementInfo
        ' AdminInfo and OpenApiInfo are not replaced: their properties are written into the
        ' objects the new instance already holds. source, source.AdminInfo and source.OpenApiInfo
        ' must not be Nothing.
        Dim info As New CBackupDeviceManagementInfo()
        info.AccessLimitOn = source.AccessLimitOn
        ' The helper's list is passed through Copy before it is stored.
        info.AccessPermissionList = ConvertAccessPermessionList(source.AccessPermissionList).Copy()
        info.AdminInfo.Password = source.AdminInfo.Password
        info.FWVersion = source.FWVersion
        info.GroupName = source.GroupName
        info.HostAddress = source.HostAddress
        info.IsLocalFileManagement = source.IsLocalFileManagement
        info.IsSelected1 = source.IsSelected1
        info.IsSelected2 = source.IsSelected2
        info.KeyIndex = source.KeyIndex
        ' Stored as the helper returns it, with no copy; a Nothing source list gives Nothing here.
        info.LoadConfigList = ConvertLoadConfigList(source.LoadConfigList)
        info.LocalFileName = source.LocalFileName
        info.MacAddress = source.MacAddress
        info.MarketArea = source.MarketArea
        info.ModelName = source.ModelName
        info.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
        info.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri

        info.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
        info.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword

        info.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
        info.OpenApiInfo.Port = source.OpenApiInfo.Port

        info.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword

        info.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn

        info.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort

        info.OpenApiInfo.Port = source.OpenApiInfo.Port
        info.RegisterName = source.RegisterName
        info.ShowOnList = source.ShowOnList
        info.Status = source.Status
        info.SysName = source.SysName
        info.SysObjectId = source.SysObjectId

        Return info
    End Function

    ''' <summary>
    ''' SDK V2　AccessPermissionCollection-->CBackupAccessPermissionCollection
    ''' </summary>
    ''' <param name="sourceList">AccessPermissionCollection</param>
    ''' <returns>CBackupAccessPermissionCollection</returns>
    Private Shared Function ConvertAccessPermessionList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CAccessPermissionCollection
        ' A Nothing source gives Nothing, not an empty collection.
        If sourceList Is Nothing Then
            Return Nothing
        End If
        Dim list As New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CAccessPermissionCollection()
        Dim item As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CAccessPermission
        ' Entries keep their source order. For example, five source entries, two of whose function
        ' names the backup enum lacks, give a three-entry list.
        For i As Integer = 0 To sourceList.Count - 1
            ' The program passes a permission for every function; BackupV42 names fewer, and the others have no place here.
            If Not [System].Enum.IsDefined(GetType(CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()) Then Continue For
            item = New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CAccessPermission()
            ' The enum is matched by member name, not numeric value.
            item.FunctionKind = DirectCast([System].Enum.Parse(GetType(CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()), CEnumDefine.EFunction)
            item.HavePermission = sourceList.Item(i).HavePermission
            list.Add(item)
        Next

        Return list
    End Function

    ''' <summary>
    ''' SDK V2　LoadConfigCollection を　CBackupLoadConfigCollectionへ
    ''' </summary>
    ''' <param name="sourceList">LoadConfigCollection</param>
    ''' <returns>CBackupLoadConfigCollection</returns>
    Private Shared Function ConvertLoadConfigList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CLoadConfigCollection
        If sourceList Is Nothing Then
            Return Nothing
        End If
        Dim list As New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CLoadConfigCollection()
        Dim item As DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CLoadConfig
        For i As Integer = 0 To sourceList.Count - 1
            ' The program passes a LoadConfig for every function; BackupV42 names fewer, and the others have no place here.
            If Not [System].Enum.IsDefined(GetType(CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()) Then Continue For
            ' Every target item is a new object, so changes to the result never reach the source
            ' collection.
            item = New DRADEVIO.bt.psa.v4.BackupV42.MfpData.DeviceManagement.CLoadConfig()
            item.FunctionKind = DirectCast([System].Enum.Parse(GetType(CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()), CEnumDefine.EFunction)
            item.CanOperate = sourceList.Item(i).CanOperate
            item.DoLoad = sourceList.Item(i).DoLoad
            item.DoWrite = sourceList.Item(i).DoWrite
            item.LastAccessDate = sourceList.Item(i).LastAccessDate
            ' LoadOption is mapped by member name but has no IsDefined check. A name missing from
            ' the backup ELoadOption makes Enum.Parse throw ArgumentException, and the whole
            ' conversion fails.
            item.LoadOption = DirectCast([System].Enum.Parse(GetType(CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString()), CEnumDefine.ELoadOption)

            list.Add(item)
        Next
        Return list
    End Function
End Class

End Namespace

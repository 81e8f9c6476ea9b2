' Copies a device management record from the v2 plugin types into the v4 backup types, field by
' field. ConvertDeviceManagementInfo is the only public entry point. It passes the access
' permission and load configuration collections to two private helpers, which build new
' collections item by item and map enum values by member name. Each helper returns Nothing for a
' Nothing list. An enum name that the target enum lacks makes Enum.Parse throw, and the exception
' reaches the caller.
Namespace SdkLibV521.ComSequence
''' <summary>
''' 各バージョン間での型の変換処理を行う
''' </summary>
''' <remarks></remarks>
Public Class CConvertUtil


    ''' <summary>
    ''' ConvertDeviceManagementInfo
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertDeviceManagementInfo(ByVal source As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo
        ' AdminInfo and OpenApiInfo are filled in place below, so they must already exist on a
        ' newly constructed backup object. Only the password is carried into AdminInfo.
        Dim target As New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CBackupDeviceManagementInfo()
        target.AccessLimitOn = source.AccessLimitOn

        ' The rebuilt list is copied once more before it is stored. Because of the guard, a
        ' Nothing source list leaves the target's default list in place instead of assigning
        ' Nothing.
        If source.AccessPermissionList IsNot Nothing Then target.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy()

        '変換元にはAdminIDがないためコピーソースに含まれない
        target.AdminInfo.Password = source.AdminInfo.Password

        target.FWVersion = source.FWVersion

        target.GroupName = source.GroupName

        target.HostAddress = source.HostAddress

        target.IsLocalFileManagement = source.IsLocalFileManagement

        target.IsSelected1 = source.IsSelected1
        target.IsSelected2 = source.IsSelected2

        target.KeyIndex = source.KeyIndex

        ' Unlike the permission list, this call has no guard. A Nothing source list therefore sets
        ' the target's LoadConfigList to Nothing through the helper's early return.
        target.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
        target.LocalFileName = source.LocalFileName
        target.MacAddress = source.MacAddress
        target.MarketArea = source.MarketArea
        target.ModelName = source.ModelName


        ' Both the plain and SSL endpoints, the ports and the stored API credentials are copied
        ' member by member into the target's existing OpenApiInfo object.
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
    ''' Convert AccessPermissionList
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function convertAccessPermessionList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CAccessPermissionCollection) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CAccessPermissionCollection
        ' The caller already checks for Nothing, but this check makes the helper itself return
        ' Nothing, not an empty collection, when there is no list.
        If sourceList Is Nothing Then Return Nothing
        Dim targetList As New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CAccessPermissionCollection()
        Dim target As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CAccessPermission
        For i As Integer = 0 To sourceList.Count - 1
            ' FunctionKind is mapped by member name, not by numeric value. The v2 value's ToString
            ' text is parsed into the v4 EFunction, so a v2 member whose name v4 lacks raises
            ' ArgumentException and stops the whole conversion.
            target = New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CAccessPermission
            '同じ定義
            target.FunctionKind = CType([Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()), DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.EFunction)
            target.HavePermission = sourceList.Item(i).HavePermission
            ' Items are appended in source order, so index i in the result matches index i in the
            ' source.
            targetList.Add(target)
        Next
        Return targetList

    End Function

    ''' <summary>
    ''' Convert LoadConfigList
    ''' </summary>
    ''' <param name="sourceList"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function convertLoadConfigList(ByVal sourceList As DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement.CLoadConfigCollection) As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CLoadConfigCollection

        If sourceList Is Nothing Then Return Nothing

        Dim targetList As New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CLoadConfigCollection()
        Dim target As DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CLoadConfig

        For i As Integer = 0 To sourceList.Count - 1

            target = New DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CLoadConfig()

            ' Uses the same name-based mapping as the permission list. LoadOption below is
            ' converted the same way into ELoadOption, and either parse throws on an unknown name.
            target.FunctionKind = CType([Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString()), DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.EFunction)
            target.CanOperate = sourceList.Item(i).CanOperate
            target.DoLoad = sourceList.Item(i).DoLoad
            target.DoWrite = sourceList.Item(i).DoWrite
            target.LastAccessDate = sourceList.Item(i).LastAccessDate

            target.LoadOption = CType([Enum].Parse(GetType(DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString()), DRADEVIO.bt.psa.v4.BackupV521.MfpData.DeviceManagement.CEnumDefine.ELoadOption)

            targetList.Add(target)

        Next

        Return targetList

    End Function
End Class
End Namespace

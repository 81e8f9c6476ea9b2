' Builds an MfpData device management record from an interface-side CDeviceManagementInfo by
' copying each scalar field and rebuilding the two collections element by element. The public
' converter calls two private helpers, one for access permissions and one for load settings. Each
' helper returns Nothing for a Nothing input and otherwise a new list in the same index order.
' Enum values move between the two type families by member name through Enum.Parse, not by numeric
' value, so matching names on both sides are a precondition.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports MfpDeviceManagement = DRADEVIO.bt.psa.v4.BackupV54.MfpData.DeviceManagement

Namespace SdkLibV54.ComSequence
''' <summary>
''' SolutionデータモデルとSDKデータモデルの相互変換を行うクラス
''' </summary>
''' <remarks></remarks>
Public Class CConvertUtil
    ''' <summary>
    ''' DeviceManagementデータを変換する
    ''' </summary>
    ''' <param name="source"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ConvertDeviceManagementInfo(ByVal source As CDeviceManagementInfo) As MfpDeviceManagement.CBackupDeviceManagementInfo
        ' The new record's AdminInfo and OpenApiInfo are written into below, so this relies on its
        ' constructor creating them.
        Dim ret As New MfpDeviceManagement.CBackupDeviceManagementInfo

        ret.AccessLimitOn = source.AccessLimitOn
        ' An unset source.AccessPermissionList leaves the new record's own empty list.
        If source.AccessPermissionList IsNot Nothing Then ret.AccessPermissionList = convertAccessPermessionList(source.AccessPermissionList).Copy
        ' source.AdminInfo and, further down, source.OpenApiInfo are read without checks, so both
        ' must be non-null or the conversion throws NullReferenceException.
        ret.AdminInfo.Password = source.AdminInfo.Password
        ret.FWVersion = source.FWVersion
        ret.GroupName = source.GroupName
        ret.HostAddress = source.HostAddress
        ret.IsLocalFileManagement = source.IsLocalFileManagement
        ret.IsSelected1 = source.IsSelected1
        ret.IsSelected2 = source.IsSelected2
        ret.KeyIndex = source.KeyIndex
        ' Unlike the guarded access list above, this assignment always runs, so a Nothing
        ' LoadConfigList in the source becomes Nothing in the result.
        ret.LoadConfigList = convertLoadConfigList(source.LoadConfigList)
        ret.LocalFileName = source.LocalFileName
        ret.MacAddress = source.MacAddress
        ret.MarketArea = source.MarketArea
        ret.ModelName = source.ModelName
        ret.OpenApiInfo.IsConnected = source.OpenApiInfo.IsConnected
        ret.OpenApiInfo.KMNetHttpdOpenAPiSslUri = source.OpenApiInfo.KMNetHttpdOpenAPiSslUri
        ret.OpenApiInfo.KMNetHttpdOpenAPiUri = source.OpenApiInfo.KMNetHttpdOpenAPiUri
        ret.OpenApiInfo.OpenApiPassword = source.OpenApiInfo.OpenApiPassword
        ret.OpenApiInfo.OpenApiUserName = source.OpenApiInfo.OpenApiUserName
        ret.OpenApiInfo.Port = source.OpenApiInfo.Port
        ret.OpenApiInfo.SaveOpenApiUserPassword = source.OpenApiInfo.SaveOpenApiUserPassword
        ret.OpenApiInfo.SSLOn = source.OpenApiInfo.SSLOn
        ret.OpenApiInfo.SslPort = source.OpenApiInfo.SslPort
        ret.OpenApiInfo.Port = source.OpenApiInfo.Port
        ret.RegisterName = source.RegisterName
        ret.ShowOnList = source.ShowOnList
        ret.Status = source.Status
        ret.SysName = source.SysName
        ret.SysObjectId = source.SysObjectId

        Return ret
    End Function

    ''' <summary>
    ''' An empty source gives an empty list, not Nothing, because the loop simply runs zero times.
    ''' </summary>
    Private Shared Function convertAccessPermessionList(ByVal sourceList As CAccessPermissionCollection) As MfpDeviceManagement.CAccessPermissionCollection
        If sourceList Is Nothing Then
            Return Nothing
        Else
            Dim destList As New MfpDeviceManagement.CAccessPermissionCollection
            Dim AccessPermission As MfpDeviceManagement.CAccessPermission
            For i As Integer = 0 To sourceList.Count - 1
                AccessPermission = New MfpDeviceManagement.CAccessPermission
                ' Maps by name. A FunctionKind of AddressBook becomes the text "AddressBook" and
                ' is parsed into the target enum's member of that name, whatever its number. A
                ' name missing from the target enum makes Enum.Parse throw ArgumentException,
                ' which aborts the whole conversion.
                AccessPermission.FunctionKind = DirectCast([Enum].Parse(GetType(MfpDeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString), MfpDeviceManagement.CEnumDefine.EFunction)
                AccessPermission.HavePermission = sourceList.Item(i).HavePermission
                destList.Add(AccessPermission)
            Next
            Return destList
        End If
    End Function

    ''' <summary>
    ''' Copies each entry's three flags, its date and its two enums into a fresh entry, keeping
    ''' index order; a zero-count source yields an empty list.
    ''' </summary>
    Private Shared Function convertLoadConfigList(ByVal sourceList As CLoadConfigCollection) As MfpDeviceManagement.CLoadConfigCollection
        If sourceList Is Nothing Then
            Return Nothing
        Else
            Dim destList As New MfpDeviceManagement.CLoadConfigCollection
            Dim LoadConfig As MfpDeviceManagement.CLoadConfig
            For i As Integer = 0 To sourceList.Count - 1
                LoadConfig = New MfpDeviceManagement.CLoadConfig
                LoadConfig.FunctionKind = DirectCast([Enum].Parse(GetType(MfpDeviceManagement.CEnumDefine.EFunction), sourceList.Item(i).FunctionKind.ToString), MfpDeviceManagement.CEnumDefine.EFunction)
                LoadConfig.CanOperate = sourceList.Item(i).CanOperate
                LoadConfig.DoLoad = sourceList.Item(i).DoLoad
                LoadConfig.DoWrite = sourceList.Item(i).DoWrite
                LoadConfig.LastAccessDate = sourceList.Item(i).LastAccessDate
                ' LoadOption uses the same name-based mapping as FunctionKind, so both enums must
                ' share member names across the two type families.
                LoadConfig.LoadOption = DirectCast([Enum].Parse(GetType(MfpDeviceManagement.CEnumDefine.ELoadOption), sourceList.Item(i).LoadOption.ToString), MfpDeviceManagement.CEnumDefine.ELoadOption)
                destList.Add(LoadConfig)
            Next
            Return destList
        End If
    End Function
End Class
End Namespace

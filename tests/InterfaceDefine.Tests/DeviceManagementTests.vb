' Exercises CDeviceManagementInfo through one shared fixture. Copy must duplicate every nested
' record and list, and ItemByFunction must resolve alias function names to the same stored item.
' GetFunctionStatus must check operability before permission. The last test pins the numeric order
' and names of EFunction and the names ELoadOption members print as.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

''' <summary>CDeviceManagementInfo and its load settings: the device record the program hands to a plugin.</summary>
Public Class DeviceManagementTests
    ''' <summary>
    ''' Fixture: three load configs with Address marked not operable, and permissions that allow
    ''' Authentication and deny Box. There is nothing for Administrator, and AccessLimitOn is True
    ''' so that permissions count.
    ''' </summary>
    Private Shared Function Device() As CDeviceManagementInfo
        Dim info As New CDeviceManagementInfo With {.HostAddress = "127.0.0.1", .RegisterName = "MFP-1", .AccessLimitOn = True}
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.Authentication))
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.Address) With {.CanOperate = False})
        info.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.Box))
        info.AccessPermissionList.Add(New CAccessPermission(CEnumDefine.EFunction.Authentication, True))
        info.AccessPermissionList.Add(New CAccessPermission(CEnumDefine.EFunction.Box, False))
        info.AdminInfo.Password = "admin"
        info.OpenApiInfo.OpenApiUserName = "user"
        Return info
    End Function

    <Fact>
    Public Sub CopyIsEqualAndIndependent()
        Dim info = Device()
        Dim copy = info.Copy()
        Assert.Equal("127.0.0.1", copy.HostAddress)
        Assert.Equal("MFP-1", copy.RegisterName)
        Assert.Equal("admin", copy.AdminInfo.Password)
        Assert.Equal("user", copy.OpenApiInfo.OpenApiUserName)
        Assert.Equal(3, copy.LoadConfigList.Count)
        Assert.True(copy.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.Authentication).HavePermission)

        ' Each change hits a different nested object or list; the checks on info below fail if
        ' Copy shared any of them with the original.
        copy.AdminInfo.Password = "changed"
        copy.OpenApiInfo.OpenApiUserName = "changed"
        copy.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Box).DoLoad = False
        copy.LoadConfigList.Add(New CLoadConfig(CEnumDefine.EFunction.BulkCopy))
        copy.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.Box).HavePermission = True
        copy.SuperRestoreInfo.Enable = True
        Assert.Equal("admin", info.AdminInfo.Password)
        Assert.Equal("user", info.OpenApiInfo.OpenApiUserName)
        Assert.True(info.LoadConfigList.ItemByFunction(CEnumDefine.EFunction.Box).DoLoad)
        Assert.Equal(3, info.LoadConfigList.Count)
        Assert.False(info.AccessPermissionList.ItemByFunction(CEnumDefine.EFunction.Box).HavePermission)
        Assert.False(info.SuperRestoreInfo.Enable)
    End Sub

    <Fact>
    Public Sub ItemByFunctionFindsTheFunctionUnderAnyOfItsNames()
        Dim list = Device().LoadConfigList
        ' Assert.Same requires the stored instance itself, not an equal copy. ADDRESS_BOOK and
        ' USER_AUTH resolve to the Address and Authentication entries.
        Assert.Same(list(1), list.ItemByFunction(CEnumDefine.EFunction.Address))
        Assert.Same(list(1), list.ItemByFunction(CEnumDefine.EFunction.ADDRESS_BOOK))
        Assert.Same(list(0), list.ItemByFunction(CEnumDefine.EFunction.USER_AUTH))
        ' A function with no entry gives Nothing rather than throwing.
        Assert.Null(list.ItemByFunction(CEnumDefine.EFunction.Administrator))
    End Sub

    <Fact>
    Public Sub FunctionStatusFollowsOperabilityThenPermission()
        Dim info = Device()
        Assert.Equal(CEnumDefine.EFunctionState.AVAILABLE, info.GetFunctionStatus(CEnumDefine.EFunction.Authentication))
        ' CanOperate False gives UNSUPPORTED. As Administrator shows next, so does a function with
        ' no load config at all.
        Assert.Equal(CEnumDefine.EFunctionState.UNSUPPORTED, info.GetFunctionStatus(CEnumDefine.EFunction.Address))
        Assert.Equal(CEnumDefine.EFunctionState.UNSUPPORTED, info.GetFunctionStatus(CEnumDefine.EFunction.Administrator))
        ' Box is operable but denied, which gives NOTPERMISSION while AccessLimitOn is True. Once
        ' AccessLimitOn is False the denial is ignored, and Box becomes AVAILABLE.
        Assert.Equal(CEnumDefine.EFunctionState.NOTPERMISSION, info.GetFunctionStatus(CEnumDefine.EFunction.Box))
        info.AccessLimitOn = False
        Assert.Equal(CEnumDefine.EFunctionState.AVAILABLE, info.GetFunctionStatus(CEnumDefine.EFunction.Box))
    End Sub

    ''' <summary>The SdkLib converters map the functions and load options to the Backup copies by name.</summary>
    <Fact>
    Public Sub BackupNamesSurviveToStringAndParse()
        Dim backupNames = {"BasicInfo", "Administrator", "Authentication", "Address", "Box", "HddBackup", "FontDownload",
                           "ChangePassword", "ChangeDateTime", "ClearNetworkSetting", "BulkCopy", "AddressBulkMaintenance",
                           "UserBulkMaintenance", "TrackBulkMaintenance", "RootCertificateBulkMaintenance", "BulkConfigFile"}
        For i As Integer = 0 To backupNames.Length - 1
            Dim func = CType([Enum].Parse(GetType(CEnumDefine.EFunction), backupNames(i)), CEnumDefine.EFunction)
            ' Each name must sit at its own index, 0 through 15, so reordering or inserting enum
            ' members makes this fail.
            Assert.Equal(i, CInt(func))
            Assert.Equal(backupNames(i), func.ToString())
        Next
        ' COMMON shares its value with a member named FromDevice, and ToString must return that
        ' name.
        Assert.Equal("FromDevice", CEnumDefine.ELoadOption.COMMON.ToString())
        Assert.Equal("FromFile", CEnumDefine.ELoadOption.FromFile.ToString())
    End Sub
End Class

Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity

''' <summary>Part 110: the public user's own limits between V6.1 and V5.4, and a biometric user's slot moved up to V6.1.</summary>
Public Class V61PublicUserAndCardDataTests

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsBetweenV61AndV54()
        Dim opt As New CAppOption
        Dim v61Data As V61.CDeviceData = V20toV61.CConvertDevice.DataDatatoV61(V23ConvertTests.NewV20Data(), opt, False)
        v61Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        ' The server limit and the public user limit are set to opposite values. An "On" in the
        ' output would show that the converter took the server's value.
        v61Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"

        Dim v54Data As V54.CDeviceData = V61toV54.CConvertDevice.DataDataToV54(v61Data, opt, False)
        Assert.Equal("Off", v54Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        ' The server value is set again on the V5.4 side, so the way back also has a conflicting
        ' value it could wrongly copy.
        v54Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        Dim back As V61.CDeviceData = V54toV61.CConvertDevice.DataDataToV61(v54Data, opt, False)
        Assert.Equal("Off", back.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
    End Sub

    <Fact>
    Public Sub BiometricUserMovedFromV40ToV61KeepsTheCardDataOfItsSlot()
        Dim opt As New CAppOption
        Dim users As V40.UserAuth.CUserInfoCollection = V40ConvertTests.NewV40Data().Authentication.UserCollection
        ' The destination list is created before the edit flags change. The flags below therefore
        ' decide the move, not the creation.
        Dim destUsers As V61.UserAuth.CUserInfoCollection = V40toV61.UserAuth.CUser.CreateCollection(users, opt)
        users(0).EditFlag = V40.Common.CEnumDefine.EEditFlag.Appended
        users(0).UserAuthData.DeviceAuthMethod = "BiometricAuth"
        destUsers(0).EditFlag = V61.Common.CEnumDefine.EEditFlag.Appended
        destUsers(0).AuthUserSetting.CardAuthData = "Exist"
        destUsers(1).EditFlag = V61.Common.CEnumDefine.EEditFlag.Modified

        ' A return of 1 with alice in slot 0 and CardAuthData still "Exist" shows that the move
        ' fills the user but keeps the slot's card data.
        Assert.Equal(1, V40toV61.UserAuth.CUser.MoveCollection(users, destUsers, 0, opt))
        Assert.Equal("alice", destUsers(0).AuthUserSetting.UserName)
        Assert.Equal("Exist", destUsers(0).AuthUserSetting.CardAuthData)
    End Sub

End Class

' Converts the V2.0 sample up to V6.3 and down each bulk-copy format, checking known names and
' passwords at every stop. Further tests check how the public user's print limits map to V3.2.2,
' that the public user's copy limit stays apart from the server's limit in V6.2 and V5.3, and that
' three MoveCollection variants stop after filling a single free slot. The move test reuses one
' destination list for two track moves, so its steps must run in order.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity

''' <summary>Part 012: V2.0 data up to V6.3, and V6.3 data down the formats that SdkLibV63's bulk copy writes.</summary>
Public Class V63ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV63AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        Dim v63Data As V63.CDeviceData = V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v63Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v63Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v63Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV63's bulk-copy source: V6.2 and V5.3 with the monochrome flag, then V3.1 (device data
        ' and address list), V3.0 and V2.3, and the V2.0 data.
        Assert.Equal("alice", V63toV62.CConvertDevice.DataDatatoV62(v63Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' The address list has its own converter to V6.2. It is called here apart from the device
        ' conversion above it.
        Assert.Equal("Sales", V63toV62.Address.CAbbr.Convert(v63Data.Address.AbbrCollection)(0).Name)
        Assert.Equal("Accounting", V63toV53.CConvertDevice.DataDataToV53(v63Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' As with V6.1, the V3.1 address list is replaced by a separate CAbbr.Convert result. The
        ' V2.3 email assert then depends on that list conversion.
        Dim v31Data As V31.CDeviceData = V63toV31.CConvertDevice.DataDataToV31(v63Data, opt)
        v31Data.Address.AbbrCollection = V63toV31.Address.CAbbr.Convert(v63Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V63toV20.CConvertDevice.DataDataToV20(v63Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BlackOnlyOrNoPrintPublicUserGetsNoColourPrintDownToV322()
        Dim opt As New CAppOption
        Dim v63Data As V63.CDeviceData = V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), opt, False)
        ' Black-only printing with send and copy turned off should give monochrome printing but no
        ' colour printing in V3.2.2.
        With v63Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            .EnablePrint2 = "BlackOnly"
            .EnablePrintSend2 = "Off"
            .EnableCopy2 = "Off"
        End With
        Dim blackOnly = V63toV322.CConvertDevice.DataDataToV322(v63Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(blackOnly.ColorPrint.IsPrint)
        Assert.True(blackOnly.BwPrint.IsPrint)

        ' The same data is converted again with printing "Off". Neither colour nor monochrome
        ' print may remain.
        v63Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnablePrint2 = "Off"
        Dim noPrint = V63toV322.CConvertDevice.DataDataToV322(v63Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(noPrint.ColorPrint.IsPrint Or noPrint.BwPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        Dim v63Data As V63.CDeviceData = V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), opt, False)
        v63Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v63Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"
        ' The server allows copying and the public user does not. Both target formats must keep
        ' the public user's "Off".
        Assert.Equal("Off", V63toV62.CConvertDevice.DataDatatoV62(v63Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V63toV53.CConvertDevice.DataDataToV53(v63Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedUpToV63FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two entries to move, one free slot, the start on it: the first entry fills it.
        Dim v401Tracks = V401ConvertTests.NewV401Data().Authentication.TrackCollection
        ' The added empty track copies the first track's flag, so both entries qualify and compete
        ' for the single Appended slot.
        v401Tracks.Add(New V401.UserAuth.CTrackInfo With {.EditFlag = v401Tracks(0).EditFlag})
        Dim tracks As New V63.UserAuth.CTrackInfoCollection
        tracks.Add(New V63.UserAuth.CTrackInfo With {.EditFlag = V63.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V401toV63.UserAuth.CTrack.MoveCollection(v401Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim v421Tracks = DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity.V20toV421.CConvertDevice.DataDataToV421(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        v421Tracks.Add(New V421.UserAuth.CTrackInfo With {.EditFlag = v421Tracks(0).EditFlag})
        ' The same slot is reused for the V4.2.1 move, marked Modified and given a blank name.
        ' Finding Accounting there afterwards proves that the second move wrote it.
        tracks(0).EditFlag = V63.Common.CEnumDefine.EEditFlag.Modified
        tracks(0).TrackSetting.TrackName = ""
        Assert.Equal(1, V421toV63.UserAuth.CTrack.MoveCollection(v421Tracks, tracks, 0, False))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim v42Users = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.CConvertDevice.DataDataToV42(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        ' Every V4.2 user is marked Modified, and the one destination slot is also Modified.
        ' alice, as the first user, is expected to fill it.
        For Each u As V42.UserAuth.CUserInfo In v42Users
            u.EditFlag = V42.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V63.UserAuth.CUserInfoCollection
        users.Add(New V63.UserAuth.CUserInfo With {.EditFlag = V63.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V42toV63.UserAuth.CUser.MoveCollection(v42Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

End Class

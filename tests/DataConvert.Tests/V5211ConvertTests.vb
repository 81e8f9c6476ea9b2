Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports V5211 = DRADEVIO.bt.psa.v4.DataObjectV5211.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertv5211.UnityToUnity

''' <summary>Part 009: V2.0 data up to V5.2.1.1 and down to the older formats.</summary>
Public Class V5211ConvertTests

    Private Shared Function NewV5211Data() As V5211.CDeviceData
        Return V20tov5211.CConvertDevice.DataDatatov5211(V23ConvertTests.NewV20Data(), New CAppOption, False)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV5211AndDownAgain()
        Dim data As V5211.CDeviceData = NewV5211Data()
        Assert.Equal("Sales", data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim opt As New CAppOption
        ' Each target format is converted straight from data. None of these results feeds the
        ' next, so a failure points at a single converter.
        Assert.Equal("alice", V5211toV521.CConvertDevice.DataDataToV521(data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v5211toV422.CConvertDevice.DataDataToV422(data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("sales@example.com", v5211toV50.CConvertDevice.DataDataToV50(data, opt, False).Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' The V3.1 result is kept so that both an address name and a user password can be checked
        ' on the same converted device.
        Dim v31Data As V31.CDeviceData = v5211toV31.CConvertDevice.DataDataToV31(data, opt)
        Assert.Equal("Office fax", v31Data.Address.AbbrCollection(1).Name)
        Assert.Equal("alice-pw", v31Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = v5211toV20.CConvertDevice.DataDataToV20(data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BlackOnlyLimitsFollowTheMonochromeOption()
        Dim data As V5211.CDeviceData = NewV5211Data()
        Dim track As V5211.UserAuth.CTrackInfo = data.Authentication.TrackCollection(0)
        track.TrackSetting.FunctionLimit.EnableCopy2 = "BlackOnly"
        ' With a default option, the track's BlackOnly copy limit becomes Off. The track reference
        ' taken earlier sees this because the collection's objects are changed in place.
        AllTov5211Monochrom.UserAuth.CTrack.UpdateCollection(data.Authentication.TrackCollection, New CAppOption)
        Assert.Equal("Off", track.TrackSetting.FunctionLimit.EnableCopy2)

        Dim opt As New CAppOption
        opt.BulkFunctionConvertBluckOnlyIsTrue = True
        Dim setting As V5211.UserAuth.CAuthSetting = data.Authentication.AuthSetting
        setting.PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
        AllToV511Monochrom.UserAuth.CAuthSetting.UpdateItem(setting, opt)
        Assert.Equal("All", setting.PublicUserSetting.FunctionLimit.EnablePrint2)
    End Sub

    <Fact>
    Public Sub AddressMoveFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first sendable entry fills it, the others are left.
        Dim data As V5211.CDeviceData = NewV5211Data()
        ' The V3.1 sources are taken before the flags below are changed, so they come from the
        ' fixture as converted.
        Dim v31Sources As V31.Address.CAbbrCollection = v5211toV31.CConvertDevice.DataDataToV31(data, New CAppOption).Address.AbbrCollection
        For Each abbr As V5211.Address.CAbbr In data.Address.AbbrCollection
            ' Every source entry is marked Modified, so each one qualifies for the move.
            abbr.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v31Abbrs As New V31.Address.CAbbrCollection
        v31Abbrs.Add(New V31.Address.CAbbr With {.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, v5211toV31.Address.CAbbr.MoveCollection(data.Address.AbbrCollection, v31Abbrs, 0))
        Assert.Equal("Sales", v31Abbrs(0).Name)

        For Each abbr As V31.Address.CAbbr In v31Sources
            abbr.EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim abbrs As New V5211.Address.CAbbrCollection
        abbrs.Add(New V5211.Address.CAbbr With {.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V31toV5211.Address.CAbbr.MoveCollection(v31Sources, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
    End Sub

    <Fact>
    Public Sub DataDataToV30PassesAFailedStepOn()
        ' Without an app option the authentication step fails; no part-converted device is returned.
        Dim data As V5211.CDeviceData = NewV5211Data()
        ' The V5.0 data is built with a real option first, so the second assertion fails only on
        ' the Nothing option passed to V50toV30.
        Dim v50Data = v5211toV50.CConvertDevice.DataDataToV50(data, New CAppOption, False)
        Assert.ThrowsAny(Of Exception)(Function() v5211toV30.CConvertDevice.DataDataToV30(data, Nothing))
        Assert.ThrowsAny(Of Exception)(Function() V50toV30.CConvertDevice.DataDataToV30(v50Data, Nothing))
    End Sub

    <Fact>
    Public Sub BlackOnlyPublicUserPrintsNoColourDownToV322AndV345()
        Dim data As V5211.CDeviceData = NewV5211Data()
        ' Both limits are set before either conversion, and ColorPrint.IsPrint must come out False
        ' in V3.2.2 and in V3.4.5 with a default option.
        With data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            .EnablePrint2 = "BlackOnly"
            .EnableCopy2 = "Off"
        End With
        Assert.False(v5211toV322.CConvertDevice.DataDataToV322(data, New CAppOption).Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
        Assert.False(v5211toV345.CConvertDevice.DataDataToV345(data, New CAppOption).Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub AnEmptyPullScanSwitchConvertsAsOff()
        Dim data As V5211.CDeviceData = NewV5211Data()
        ' An empty string, not only an explicit off value, must read as off once converted to
        ' V5.2.1.
        data.Authentication.AuthSetting.CommonMode.NoAuthPullScanOn = ""
        Assert.False(V5211toV521.CConvertDevice.DataDataToV521(data, New CAppOption, False).Authentication.AuthSetting.CommonMode.IsNoAuthPullScanOn)
    End Sub

    <Fact>
    Public Sub ReflectionTransferCopiesValueTypes()
        Dim abbr As V5211.Address.CAbbr = NewV5211Data().Address.AbbrCollection(0)
        ' The value is set to True so the assertion can tell a copied value apart from a default
        ' False.
        abbr.IsLinkedToTsi = True
        Assert.True(v5211toV52.Address.CAbbr.Convert(abbr).IsLinkedToTsi)
    End Sub

    <Fact>
    Public Sub UsersMovedFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' All users are marked Modified. One Modified V5.2.1 slot at start 0 takes only alice, so
        ' the count is 1.
        Dim v5211Users As V5211.UserAuth.CUserInfoCollection = NewV5211Data().Authentication.UserCollection
        For Each u As V5211.UserAuth.CUserInfo In v5211Users
            u.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v521Users As New V521.UserAuth.CUserInfoCollection
        v521Users.Add(New V521.UserAuth.CUserInfo With {.EditFlag = V521.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V5211toV521.UserAuth.CUser.MoveCollection(v5211Users, v521Users, 0, New CAppOption))
        Assert.Equal("alice", v521Users(0).AuthUserSetting.UserName)

        ' The reverse case starts from the V3.0 fixture of V31ConvertTests, with every user marked
        ' Modified the same way.
        Dim v30Users As V30.UserAuth.CUserInfoCollection = V31ConvertTests.NewV30Data().Authentication.UserCollection
        For Each u As V30.UserAuth.CUserInfo In v30Users
            u.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V5211.UserAuth.CUserInfoCollection
        users.Add(New V5211.UserAuth.CUserInfo With {.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V30tov5211.UserAuth.CUser.MoveCollection(v30Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub TracksMovedEitherWayFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two tracks to move, one free slot, the start on it: the first track fills it.
        Dim v30Tracks = V31ConvertTests.NewV30Data().Authentication.TrackCollection
        v30Tracks(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        ' A second track with the same Modified flag gives two sources for the one slot.
        v30Tracks.Add(New V30.UserAuth.CTrackInfo With {.EditFlag = v30Tracks(0).EditFlag})
        Dim tracks As New V5211.UserAuth.CTrackInfoCollection
        ' The slot is flagged Deleted and still takes the move.
        tracks.Add(New V5211.UserAuth.CTrackInfo With {.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Deleted})
        Assert.Equal(1, V30tov5211.UserAuth.CTrack.MoveCollection(v30Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim v5211Tracks = NewV5211Data().Authentication.TrackCollection
        ' Going down, both tracks are Appended and the V3.0 slot is Modified. Again only
        ' Accounting, the first track, is moved.
        v5211Tracks(0).EditFlag = V5211.Common.CEnumDefine.EEditFlag.Appended
        v5211Tracks.Add(New V5211.UserAuth.CTrackInfo With {.EditFlag = V5211.Common.CEnumDefine.EEditFlag.Appended})
        Dim v30Slots As New V30.UserAuth.CTrackInfoCollection
        v30Slots.Add(New V30.UserAuth.CTrackInfo With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, v5211toV30.UserAuth.CTrack.MoveCollection(v5211Tracks, v30Slots, 0))
        Assert.Equal("Accounting", v30Slots(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub ScanSettingsResetClearsAChangedFaxResolution()
        Dim scan As New V5211.Address.Parameter.CScanConfiguration
        ' A non-default resolution is set first so that SetDefault has something to undo.
        scan.FaxResolution.Type = V5211.Address.Parameter.CFaxResolution.Type_UltraSuperFine
        scan.SetDefault()
        Assert.Equal(V5211.Address.Parameter.CFaxResolution.Type_Normal, scan.FaxResolution.Type)
    End Sub

    ''' <summary>
    ''' Both timers are built the same way, so any inequality could only come from how Equals treats
    ''' the unset Enable.
    ''' </summary>
    <Fact>
    Public Sub NewFaxTimersCompareEqual()
        ' A timer whose Enable was never set, as after reading XML without it.
        Assert.True(New V5211.Address.Parameter.CTimer().Equals(New V5211.Address.Parameter.CTimer()))
    End Sub

    <Fact>
    Public Sub EditingACopiedIpsecErrorLeavesTheOriginal()
        Dim errors As New V5211.AdminSetting.Network.Parameter.CIpsecError
        errors.IpsecErrorList.Add(New V5211.AdminSetting.Network.Parameter.CIpsecErrorInfo With {.RemoteIpAddr = "192.0.2.1"})
        ' Only the copy's list entry is edited. Because the original keeps its address, the
        ' entries are not shared between the two lists.
        Dim copied As V5211.AdminSetting.Network.Parameter.CIpsecError = errors.Copy()
        copied.IpsecErrorList(0).RemoteIpAddr = "192.0.2.2"
        Assert.Equal("192.0.2.1", errors.IpsecErrorList(0).RemoteIpAddr)
    End Sub

End Class

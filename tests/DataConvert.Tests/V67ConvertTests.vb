' Tests for the V6.7 converters. The main test takes the V2.0 fixture up to V6.7 and down to V6.6,
' V5.3 and V3.4, then reaches V3.0 by chaining V3.4 to V4.0, V3.2 and V3.1. From V3.0 it converts
' to both V2.3 and V2.0, and it also checks the direct V6.7 to V2.0 converter. Two further tests
' cover a track move into a single Modified slot and how a V2.0 user's Other right is spread over
' newer function limits.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity

''' <summary>Part 148: V2.0 data up to V6.7, and plug-in 174's conversions down to every older format.</summary>
Public Class V67ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV67AndDownThePluginsFormats()
        Dim opt As New CAppOption
        Dim v67Data As V67.CDeviceData = V20toV67.CConvertDevice.DataDatatoV67(V23ConvertTests.NewV20Data(), opt, False)
        Assert.Equal("Sales", v67Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v67Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v67Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v66Data As V66.CDeviceData = V67toV66.CConvertDevice.DataDatatoV66(v67Data, opt, False)
        Assert.Equal("sales@example.com", v66Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim v53Data As V53.CDeviceData = V67toV53.CConvertDevice.DataDataToV53(v67Data, opt, False)
        Assert.Equal("alice", v53Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        ' The plug-in reaches V3.x from V3.4 through V4.0, V3.2 and V3.1.
        Dim v34Data As V34.CDeviceData = V67toV34.CConvertDevice.DataDataToV34(v67Data, opt)
        ' The calls nest innermost first: V3.4 goes up to V4.0, then down to V3.2, V3.1 and V3.0.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(
            V40toV32.CConvertDevice.DataDataToV32(V34toV40.CConvertDevice.DataDataToV40(v34Data))))
        Assert.Equal("Accounting", v30Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("bob", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.UserCollection(1).AuthUserSetting.UserName)

        Dim v20Data As V20.CDeviceData = V67toV20.CConvertDevice.DataDataToV20(v67Data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V34TracksMovedToV67FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        Dim v34Tracks = V34ConvertTests.NewV34Data().Authentication.TrackCollection
        ' A second fixture's first track is added, and the loop flags every track Registered, so
        ' two tracks qualify for the single slot.
        v34Tracks.Add(V34ConvertTests.NewV34Data().Authentication.TrackCollection(0))
        For Each t As V34.UserAuth.CTrackInfo In v34Tracks
            t.EditFlag = V34.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim tracks As New V67.UserAuth.CTrackInfoCollection
        ' Here the slot to fill is flagged Modified rather than Appended, and the move is still
        ' expected to fill it, reporting 1.
        tracks.Add(New V67.UserAuth.CTrackInfo With {.EditFlag = V67.Common.CEnumDefine.EEditFlag.Modified})

        Assert.Equal(1, V34toV67.UserAuth.CTrack.MoveCollection(v34Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V20UsersListedUpToV67TakeTheirOtherRightInTheNewerFunctionLimits()
        Dim users = V23ConvertTests.NewV20Data().Authentication.UserCollection
        ' Only the second user gets the Other right, so index 1 of the created V6.7 collection is
        ' where the newer rights are checked.
        users(1).AuthUserSetting.FunctionLimit.IsEnableOther = True

        ' CreateCollection builds a new V6.7 user list rather than filling slots. The test expects
        ' IsEnableOther to turn on both the address manual input right and the scan-to-USB right.
        Dim limit = V20toV67.UserAuth.CUser.CreateCollection(users, New CAppOption)(1).AuthUserSetting.FunctionLimit
        Assert.True(limit.IsEnableAddressManualInput)
        Assert.True(limit.IsEnableScanToUsb)
    End Sub

End Class

' Tests for the V6.4 converters, each starting from the shared V2.0 fixture
' V23ConvertTests.NewV20Data and checking fixture values by position: the first address entry
' Sales, the first track Accounting, and the two users' names and passwords. The first test
' converts the fixture up to V6.4 and steps the result down several formats, partly by chaining
' older converters. The MoveCollection tests build small destination lists whose EditFlag values
' mark the slots to fill, then check the returned count and what landed in each slot. The last
' test checks how the public user's print and copy limits map onto V3.2.2 print rights.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity

''' <summary>Part 161: V2.0 data up to V6.4, and V6.4 data down the formats that SdkLibV64's bulk copy writes.</summary>
Public Class V64ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV64AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        ' The same V6.4 object feeds every down conversion below, including the direct V2.0
        ' conversion at the end, which runs after the chained path.
        Dim v64Data As V64.CDeviceData = V20toV64.CConvertDevice.DataDatatoV64(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v64Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v64Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v64Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV64's bulk-copy source: V6.3 and V5.5 with the monochrome flag and the address list,
        ' then V3.1, V3.0 and V2.3, and the V2.0 data.
        Assert.Equal("alice", V64toV63.CConvertDevice.DataDatatoV63(v64Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Sales", V64toV63.Address.CAbbr.Convert(v64Data.Address.AbbrCollection)(0).Name)
        Assert.Equal("Accounting", V64toV55.CConvertDevice.DataDataToV55(v64Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("Sales", V64toV55.Address.CAbbr.Convert(v64Data.Address.AbbrCollection)(0).Name)
        Dim v31Data As V31.CDeviceData = V64toV31.CConvertDevice.DataDataToV31(v64Data, opt)
        ' The V3.1 address list is replaced by the separately converted list before stepping down,
        ' so the V2.3 check on the first entry's email destination reads entries from
        ' CAbbr.Convert after they pass through V3.0 and V2.3.
        v31Data.Address.AbbrCollection = V64toV31.Address.CAbbr.Convert(v64Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' The direct V6.4 to V2.0 converter is checked apart from the chained path and is expected
        ' to give the same second user and first track.
        Dim v20Data As V20.CDeviceData = V64toV20.CConvertDevice.DataDataToV20(v64Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub MoveCollectionUpToV64FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying V3.0 tracks, the first fills it.
        Dim v30Tracks = V20toV30.CConvertDevice.DataDataToV30(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        ' The first track is marked Registered so that it qualifies. The track added next carries
        ' only a flag, so the Accounting name can only come from this first track.
        v30Tracks(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered
        v30Tracks.Add(New V30.UserAuth.CTrackInfo With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered})
        Dim tracks As New V64.UserAuth.CTrackInfoCollection
        ' The single Appended entry is the slot to fill. The start index 0 passed below points at
        ' it, so it is both the start and the last slot.
        tracks.Add(New V64.UserAuth.CTrackInfo With {.EditFlag = V64.Common.CEnumDefine.EEditFlag.Appended})
        ' A result of 1 with two qualifying sources shows that the move stops once no slots are
        ' left, instead of adding entries.
        Assert.Equal(1, V30toV64.UserAuth.CTrack.MoveCollection(v30Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressesMovedDownToV63StopWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying V6.4 entries, the first fills it.
        Dim v64Abbrs = V20toV64.CConvertDevice.DataDatatoV64(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        ' Adding a copy of the first entry gives more entries than slots, and the loop flags each
        ' one Modified so that all of them qualify.
        v64Abbrs.Add(v64Abbrs(0).Copy())
        For Each abbr As V64.Address.CAbbr In v64Abbrs
            abbr.EditFlag = V64.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v63Abbrs As New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbrCollection
        v63Abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV63.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV63.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V64toV63.Address.CAbbr.MoveCollection(v64Abbrs, v63Abbrs, 0))
        Assert.Equal("Sales", v63Abbrs(0).Name)
    End Sub

    <Fact>
    Public Sub NewAndUnchangedUsersMovedDownToV62FillItsNewAndModifiedSlots()
        ' A new and an unchanged V6.4 user onto a V6.2 list with a new and a modified slot.
        Dim opt As New CAppOption
        Dim users = V20toV64.CConvertDevice.DataDatatoV64(V23ConvertTests.NewV20Data(), opt, False).Authentication.UserCollection
        ' Appended marks the first user as new and Registered marks the second as unchanged. The
        ' expected count of 2 and the name checks show that the two users fill the Appended and
        ' Modified slots in order.
        users(0).EditFlag = V64.Common.CEnumDefine.EEditFlag.Appended
        users(1).EditFlag = V64.Common.CEnumDefine.EEditFlag.Registered
        Dim v62Users As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended})
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(2, V64toV62.UserAuth.CUser.MoveCollection(users, v62Users, 0, opt))
        Assert.Equal("alice", v62Users(0).AuthUserSetting.UserName)
        Assert.Equal("bob", v62Users(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub BlackOnlyPublicUserPrintsNoColourDownToV322()
        Dim opt As New CAppOption
        Dim v64Data As V64.CDeviceData = V20toV64.CConvertDevice.DataDatatoV64(V23ConvertTests.NewV20Data(), opt, False)
        With v64Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            ' Worked case: black-only printing, with print-and-send and copying off, should give a
            ' V3.2.2 public user that may print in black and white but not in colour.
            .EnablePrint2 = "BlackOnly"
            .EnablePrintSend2 = "Off"
            .EnableCopy2 = "Off"
        End With
        Dim publicUser = V64toV322.CConvertDevice.DataDataToV322(v64Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(publicUser.ColorPrint.IsPrint)
        Assert.True(publicUser.BwPrint.IsPrint)
    End Sub

End Class

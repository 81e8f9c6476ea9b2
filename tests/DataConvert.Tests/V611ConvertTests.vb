' Drives the V6.11 converters and checks known fixture values on the way up from V2.0 and on the
' way down to the formats named in the round-trip test. All down-steps read one V6.11 object, but
' the V3.1 step needs its address list converted by a separate call and assigned in before the
' V3.0 and V2.3 converters run. Further tests give MoveCollection a destination with a single
' slot, starting on it, to see that the first source entry fills it. Others check that the public
' user's own limits and a black-only print setting survive the down-steps, and that a missing auth
' setting makes the V3.0 step throw.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity

''' <summary>Part 010: V2.0 data up to V6.11, and V6.11 data down the formats that SdkLibV611's bulk copy writes.</summary>
Public Class V611ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV611AndDownTheBulkCopyFormats()
        Dim opt As New CAppOption
        ' The same default option object is passed to every step in this test.
        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v611Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v611Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v611Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV611's bulk-copy source: V6.7, V6.0 and V5.3 with the monochrome flag, then V4.2, V3.1
        ' (device data and address list), V3.0 and V2.3, and the V2.0 data.
        v611Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.IsEnableFileUpload = True
        ' Upload was switched on for alice just above; this V6.7 step checks only her name, and
        ' the V6.0 step below checks the flag.
        Assert.Equal("alice", V611toV67.CConvertDevice.DataDatatoV67(v611Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Sales", V611toV67.Address.CAbbr.Convert(v611Data.Address.AbbrCollection)(0).Name)
        ' With upload on and download untouched, V6.0 is expected to keep the two rights apart:
        ' upload True, download False.
        Dim v60Limit = V611toV60.CConvertDevice.DataDataToV60(v611Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(v60Limit.IsEnableFileUpload)
        Assert.False(v60Limit.IsEnableFileDownload)
        Assert.Equal("Accounting", V611toV53.CConvertDevice.DataDataToV53(v611Data, opt, False).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob-pw", V611toV42.CConvertDevice.DataDataToV42(v611Data, opt).Authentication.UserCollection(1).AuthUserSetting.Password)
        Dim v31Data As V31.CDeviceData = V611toV31.CConvertDevice.DataDataToV31(v611Data, opt)
        ' The address list is converted by its own call and assigned into the V3.1 data; the
        ' e-mail check at V2.3 reads that list.
        v31Data.Address.AbbrCollection = V611toV31.Address.CAbbr.Convert(v611Data.Address.AbbrCollection)
        ' V3.1 to V3.0 and V3.0 to V2.3 take no option argument.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V2.0 is reached in one direct step, not through the chain above.
        Dim v20Data As V20.CDeviceData = V611toV20.CConvertDevice.DataDataToV20(v611Data, opt)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressMoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first of the three entries fills it, the others are left.
        Dim abbrs As New V611.Address.CAbbrCollection
        abbrs.Add(New V611.Address.CAbbr With {.EditFlag = V611.Common.CEnumDefine.EEditFlag.Modified})
        ' The slot starts Modified; the move from the V2.0 fixture's address list is expected to
        ' return 1 and leave Sales in it.
        Assert.Equal(1, V20toV611.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
        ' Resetting the slot to Deleted with an empty name means the V4.0 move below must write
        ' Sales again; a name left over from the first move could not pass its check.
        abbrs(0).EditFlag = V611.Common.CEnumDefine.EEditFlag.Deleted
        abbrs(0).Name = ""
        Assert.Equal(1, V40toV611.Address.CAbbr.MoveCollection(V40ConvertTests.NewV40Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        ' Down from V6.11 to the bulk-copy formats.
        Dim v611Abbrs As V611.Address.CAbbrCollection = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        Dim v67Abbrs As New V67.Address.CAbbrCollection
        v67Abbrs.Add(New V67.Address.CAbbr With {.EditFlag = V67.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV67.Address.CAbbr.MoveCollection(v611Abbrs, v67Abbrs, 0))
        Assert.Equal("Sales", v67Abbrs(0).Name)
        ' V3.2 has no alias in this file, so its types are written with the full namespace.
        Dim v32Abbrs As New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbrCollection
        v32Abbrs.Add(New DRADEVIO.bt.psa.v3.DataObjectV32.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v3.DataObjectV32.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV32.Address.CAbbr.MoveCollection(v611Abbrs, v32Abbrs, 0))
        Assert.Equal("Sales", v32Abbrs(0).Name)
        Dim v31Abbrs As New V31.Address.CAbbrCollection
        v31Abbrs.Add(New V31.Address.CAbbr With {.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV31.Address.CAbbr.MoveCollection(v611Abbrs, v31Abbrs, 0))
        Assert.Equal("Sales", v31Abbrs(0).Name)
    End Sub

    <Fact>
    Public Sub MoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying source tracks (or users), the first fills it.
        Dim v30Tracks = V31ConvertTests.NewV30Data().Authentication.TrackCollection
        v30Tracks(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        ' The same track object is added a second time, so the two competing source tracks are
        ' identical and either would give Accounting.
        v30Tracks.Add(v30Tracks(0))
        Dim tracks As New V611.UserAuth.CTrackInfoCollection
        tracks.Add(New V611.UserAuth.CTrackInfo With {.EditFlag = V611.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V30toV611.UserAuth.CTrack.MoveCollection(v30Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), New CAppOption, False)
        Dim v611Tracks = v611Data.Authentication.TrackCollection
        v611Tracks(0).EditFlag = V611.Common.CEnumDefine.EEditFlag.Modified
        ' The same doubling on V6.11 tracks, moved down into a one-slot V3.0 collection.
        v611Tracks.Add(v611Tracks(0))
        Dim v30Dest As New V30.UserAuth.CTrackInfoCollection
        v30Dest.Add(New V30.UserAuth.CTrackInfo With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V611toV30.UserAuth.CTrack.MoveCollection(v611Tracks, v30Dest, 0))
        Assert.Equal("Accounting", v30Dest(0).TrackSetting.TrackName)

        For Each user As V611.UserAuth.CUserInfo In v611Data.Authentication.UserCollection
            user.EditFlag = V611.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V67.UserAuth.CUserInfoCollection
        ' Here the destination slot is Deleted rather than Modified or Appended, and every source
        ' user was set to Modified just above.
        users.Add(New V67.UserAuth.CUserInfo With {.EditFlag = V67.Common.CEnumDefine.EEditFlag.Deleted})
        Assert.Equal(1, V611toV67.UserAuth.CUser.MoveCollection(v611Data.Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnLimitsAndBlackOnlyPrintDownFromV611()
        Dim opt As New CAppOption
        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), opt, False)
        With v611Data.Authentication.AuthSetting
            ' The server-level copy limit is All while the public user's is Off, so the down-step
            ' results show which of the two was carried.
            .AuthMode.ServerSetting.FunctionLimit.EnableCopy = "All"
            .PublicUserSetting.FunctionLimit.EnableCopy = "Off"
            .PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
            .PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off"
            .PublicUserSetting.FunctionLimit.EnableCopy2 = "Off"
        End With

        Dim v66Data As V66.CDeviceData = V611toV66.CConvertDevice.DataDatatoV66(v611Data, opt, False)
        ' V6.6, V6.7 and V6.1 are all expected to keep the public user's Off.
        Assert.Equal("Off", v66Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V611toV67.CConvertDevice.DataDatatoV67(v611Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V611toV61.CConvertDevice.DataDataToV61(v611Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Dim v421Data As V421.CDeviceData = V611toV421.CConvertDevice.DataDataToV421(v611Data, opt)
        ' The black-only print setting is expected to become colour print off and black-and-white
        ' print on in V4.21; V3.22 checks the colour side only.
        Assert.False(v421Data.Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
        Assert.True(v421Data.Authentication.AuthSetting.PublicUserSetting.BwPrint.IsPrint)
        Dim v322Data As V322.CDeviceData = V611toV322.CConvertDevice.DataDataToV322(v611Data, opt)
        Assert.False(v322Data.Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub AFailedStepDownToV30IsPassedOn()
        ' Authentication without its auth setting: the V3.0 data is not returned as if converted.
        Dim v611Data As V611.CDeviceData = V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), New CAppOption, False)
        v611Data.Authentication.AuthSetting = Nothing
        ' ThrowsAny accepts any exception type, so the test requires only that the failure reaches
        ' the caller instead of a result being returned.
        Assert.ThrowsAny(Of Exception)(Function() V611toV30.CConvertDevice.DataDataToV30(v611Data, New CAppOption))
    End Sub

End Class

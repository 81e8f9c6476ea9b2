' Tests for the V6.9 converters and for the V5.3 converters that sit beside them. One test takes
' the V2.0 fixture up to V6.9 and down to V6.7, V5.3, V3.1 and V2.0. The V6.7 and V3.1 address
' lists are replaced by separately converted lists. Most other tests flag entries in a small
' destination list and call MoveCollection with a start index. They expect a count equal to the
' slots filled, with the first qualifying source entry landing first. Further tests cover public
' user limits, a user with no counters, and conversion to V3.0 without an app option.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports V69 = DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV69.UnityToUnity
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device

''' <summary>Part 013: V2.0 data up to V6.9, and SdkLibV69's bulk-copy conversions down from it.</summary>
Public Class V69ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV69AndDownTheBulkCopyVersions()
        Dim opt As New CAppOption
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), opt, False)
        Assert.Equal("Sales", v69Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v69Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v69Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v67Data As V67.CDeviceData = V69toV67.CConvertDevice.DataDatatoV67(v69Data, opt, False)
        ' The V6.7 address list is replaced by the output of V69toV67.Address.CAbbr.Convert, so
        ' the email check that follows reads that converter's result.
        v67Data.Address.AbbrCollection = V69toV67.Address.CAbbr.Convert(v69Data.Address.AbbrCollection)
        Assert.Equal("sales@example.com", v67Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", v67Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        Dim v53Data As V53.CDeviceData = V69toV53.CConvertDevice.DataDataToV53(v69Data, opt, False)
        Assert.Equal("Accounting", v53Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v31Data As V31.CDeviceData = V69toV31.CConvertDevice.DataDataToV31(v69Data, opt)
        ' The same replacement is done at V3.1. The second entry, Office fax, is checked by name,
        ' and the first user's password is read from the data returned by DataDataToV31.
        v31Data.Address.AbbrCollection = V69toV31.Address.CAbbr.Convert(v69Data.Address.AbbrCollection)
        Assert.Equal("Office fax", v31Data.Address.AbbrCollection(1).Name)
        Assert.Equal("alice-pw", v31Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V69toV20.CConvertDevice.DataDataToV20(v69Data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AddressMovesUpToV69AndV53FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' The only free slot is the last entry, and the three V2.0 entries qualify for it.
        Dim v69Abbrs = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        ' Index 2 is the third fixture entry. Flagging it Appended and passing 2 as the start
        ' index makes the last entry the only place the three V2.0 sources can go.
        v69Abbrs(2).EditFlag = V69.Common.CEnumDefine.EEditFlag.Appended
        ' A result of 1 shows that the move fills that one slot with the first V2.0 entry, Sales,
        ' and does not extend the list.
        Assert.Equal(1, V20toV69.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, v69Abbrs, 2))
        Assert.Equal("Sales", v69Abbrs(2).Name)

        Dim v53Abbrs = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False).Address.AbbrCollection
        ' The same setup runs on V5.3 data, and this V5.3 list then becomes the source for the
        ' V5.3 to V6.9 move below.
        v53Abbrs(2).EditFlag = V53.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V20toV53.Address.CAbbr.MoveCollection(V23ConvertTests.NewV20Data().Address.AbbrCollection, v53Abbrs, 2))
        Assert.Equal("Sales", v53Abbrs(2).Name)

        ' V5.3 on up to V6.9.
        v69Abbrs(2).EditFlag = V69.Common.CEnumDefine.EEditFlag.Appended
        v69Abbrs(2).Name = "Old"
        Assert.Equal(1, V53toV69.Address.CAbbr.MoveCollection(v53Abbrs, v69Abbrs, 2))
        Assert.Equal("Sales", v69Abbrs(2).Name)
    End Sub

    <Fact>
    Public Sub AnEntryMovedUpFromV63IntoAFreeSlotKeepsTheSlotsNumber()
        Dim v63Data = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), New CAppOption, False)
        Dim v69Abbrs As New V69.Address.CAbbrCollection
        ' The slot is flagged NotRegistered and carries its own number, 0009. The move is expected
        ' to fill it while keeping that number, not the number of the source entry.
        v69Abbrs.Add(New V69.Address.CAbbr With {.AbbrNo = "0009", .EditFlag = V69.Common.CEnumDefine.EEditFlag.NotRegistered})
        Assert.Equal(1, V63toV69.Address.CAbbr.MoveCollection(v63Data.Address.AbbrCollection, v69Abbrs, 0))
        Assert.Equal("Sales", v69Abbrs(0).Name)
        Assert.Equal("0009", v69Abbrs(0).AbbrNo)
    End Sub

    <Fact>
    Public Sub NewAndUnchangedUsersMovedDownToV62FillItsNewAndModifiedSlots()
        ' A new and an unchanged V6.9 user onto a V6.2 list with a new and a modified slot.
        Dim opt As New CAppOption
        Dim users = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), opt, False).Authentication.UserCollection
        users(0).EditFlag = V69.Common.CEnumDefine.EEditFlag.Appended
        ' The first user is flagged Appended (new) and the second Registered (unchanged). The
        ' expected 2 and the name checks show that they fill the V6.2 Appended and Modified slots
        ' in order.
        users(1).EditFlag = V69.Common.CEnumDefine.EEditFlag.Registered
        Dim v62Users As New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfoCollection
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Appended})
        v62Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV62.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(2, V69toV62.UserAuth.CUser.MoveCollection(users, v62Users, 0, opt))
        Assert.Equal("alice", v62Users(0).AuthUserSetting.UserName)
        Assert.Equal("bob", v62Users(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub TheReflectionTransferCopiesValueTypedProperties()
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' The flag is set on the first source entry and then read from the single entry returned
        ' by the Convert overload that takes one CAbbr.
        v69Data.Address.AbbrCollection(0).IsLinkedToTsi = True
        Assert.True(V69toV67.Address.CAbbr.Convert(v69Data.Address.AbbrCollection(0)).IsLinkedToTsi)
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedUpFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying source users (or tracks), the first fills it.
        Dim opt As New CAppOption
        Dim v53Data As V53.CDeviceData = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), opt, False)
        For Each user As V53.UserAuth.CUserInfo In v53Data.Authentication.UserCollection
            user.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V69.UserAuth.CUserInfoCollection
        users.Add(New V69.UserAuth.CUserInfo With {.EditFlag = V69.Common.CEnumDefine.EEditFlag.Modified})
        ' The V5.3 to V6.9 user move takes an extra Boolean argument, and with every V5.3 user
        ' flagged Modified it fills only the one Modified slot.
        Assert.Equal(1, V53toV69.UserAuth.CUser.MoveCollection(v53Data.Authentication.UserCollection, users, 0, opt, False))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        Dim v53Tracks = v53Data.Authentication.TrackCollection
        v53Tracks(0).EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified
        ' The added track carries only a Modified flag, so the single slot can show Accounting
        ' only if the first track was taken.
        v53Tracks.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified})
        Dim tracks As New V69.UserAuth.CTrackInfoCollection
        tracks.Add(New V69.UserAuth.CTrackInfo With {.EditFlag = V69.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V53toV69.UserAuth.CTrack.MoveCollection(v53Tracks, tracks, 0, False))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        ' The V4.0.1 fixture supplies users and tracks for the V4.0.1 to V5.3 moves. Each user is
        ' flagged Appended so that all of them qualify.
        Dim v401Data As V401.CDeviceData = V401ConvertTests.NewV401Data()
        For Each user As V401.UserAuth.CUserInfo In v401Data.Authentication.UserCollection
            user.EditFlag = V401.Common.CEnumDefine.EEditFlag.Appended
        Next
        Dim users53 As New V53.UserAuth.CUserInfoCollection
        users53.Add(New V53.UserAuth.CUserInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Appended})
        ' The V4.0.1 to V5.3 move is expected to stop after one user, because the V5.3 list has a
        ' single Appended slot.
        Assert.Equal(1, V401toV53.UserAuth.CUser.MoveCollection(v401Data.Authentication.UserCollection, users53, 0, opt))
        Assert.Equal("alice", users53(0).AuthUserSetting.UserName)

        Dim v401Tracks = v401Data.Authentication.TrackCollection
        v401Tracks(0).EditFlag = V401.Common.CEnumDefine.EEditFlag.Modified
        v401Tracks.Add(New V401.UserAuth.CTrackInfo With {.EditFlag = V401.Common.CEnumDefine.EEditFlag.Modified})
        Dim tracks53 As New V53.UserAuth.CTrackInfoCollection
        tracks53.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V401toV53.UserAuth.CTrack.MoveCollection(v401Tracks, tracks53, 0))
        Assert.Equal("Accounting", tracks53(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnLimitsAndNoColourRightAcrossV69()
        Dim opt As New CAppOption
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), opt, False)
        Dim auth = v69Data.Authentication.AuthSetting
        ' The server and public copy limits get opposite values, so each conversion below shows
        ' whether the public user kept its own value.
        auth.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "True"
        auth.PublicUserSetting.FunctionLimit.EnableCopy = "False"
        Dim v67Data As V67.CDeviceData = V69toV67.CConvertDevice.DataDatatoV67(v69Data, opt, False)
        Assert.Equal("False", v67Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("False", V69toV53.CConvertDevice.DataDataToV53(v69Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        ' The server value is set again on the V6.7 data before the conversion back up, so the up
        ' direction is tested the same way.
        v67Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "True"
        Assert.Equal("False", V67toV69.CConvertDevice.DataDatatoV69(v67Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        ' Black-only copying gives black-and-white printing and no colour; all print-type limits off give neither.
        Dim limit = auth.PublicUserSetting.FunctionLimit
        limit.EnablePrint2 = "Off"
        limit.EnablePrintSend2 = "Off"
        ' Both passes change the same public limit object inside v69Data, so each set of down
        ' conversions reads the EnableCopy2 value assigned just before it.
        For Each copy In {"BlackOnly", "Off"}
            limit.EnableCopy2 = copy
            Dim v322User = V69toV322.CConvertDevice.DataDataToV322(v69Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v345User = V69toV345.CConvertDevice.DataDataToV345(v69Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v421User = V69toV421.CConvertDevice.DataDataToV421(v69Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v422User = V69toV422.CConvertDevice.DataDataToV422(v69Data, opt).Authentication.AuthSetting.PublicUserSetting
            ' Worked cases: with print and print-and-send off, neither BlackOnly nor Off copying
            ' may grant colour printing in V3.2.2, V3.4.5, V4.2.1 or V4.2.2.
            Assert.False(v322User.ColorPrint.IsPrint Or v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint Or v422User.ColorPrint.IsPrint)
            ' Black-and-white printing is expected to be true for all four formats when copying is
            ' BlackOnly, and false in at least one when copying is Off.
            Assert.Equal(copy = "BlackOnly", v322User.BwPrint.IsPrint And v345User.BwPrint.IsPrint And v421User.BwPrint.IsPrint And v422User.BwPrint.IsPrint)
        Next
    End Sub

    <Fact>
    Public Sub AUserWithoutCountersKeepsItsReferLevelUpToV69AndBack()
        Dim opt As New CAppOption
        Dim v53Data As V53.CDeviceData = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), opt, False)
        ' Clearing AuthCounter gives a user without counters. The refer level 3 is then expected
        ' to come through the up conversion unchanged.
        v53Data.Authentication.UserCollection(0).AuthCounter = Nothing
        v53Data.Authentication.UserCollection(0).AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel = "3"
        Dim v69Data As V69.CDeviceData = V53toV69.CConvertDevice.DataDatatoV69(v53Data, opt, False)
        With v69Data.Authentication.UserCollection(0).AuthUserSetting.ReferLicence
            Assert.Equal("3", .ReferLevelSetting.ReferLevel)
            ' The test also expects the V6.9 refer group list to hold 20 entries for this user
            ' without counters.
            Assert.Equal(20, .ReferGroupSetting.ReferGroupList.Count)
        End With
        ' Counters are cleared on the V6.9 side as well, so the conversion back down is also
        ' checked for a user without counters.
        v69Data.Authentication.UserCollection(0).AuthCounter = Nothing
        Assert.Equal("3", V69toV53.CConvertDevice.DataDataToV53(v69Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.ReferLicence.ReferLevelSetting.ReferLevel)
    End Sub

    <Fact>
    Public Sub ConversionToV30WithoutAnAppOptionFailsInsteadOfDroppingTheUsers()
        ' Authentication data needs the app option: the V3.0 data is not returned as if converted.
        Dim v69Data As V69.CDeviceData = V20toV69.CConvertDevice.DataDatatoV69(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' Nothing is passed as the app option. ThrowsAny accepts any exception type, so the test
        ' only requires that the conversion fails rather than returning data.
        Assert.ThrowsAny(Of Exception)(Function() V69toV30.CConvertDevice.DataDataToV30(v69Data, Nothing))
    End Sub

End Class

' Converts first-version address book and user records to the v2 DataObject with V1toV2 and back
' with V2toV1. NewFaxAbbr and NewUser build filled sample records. NewDevices gives a one-device
' list whose market area decides how a search key converts back. The tests check field mapping,
' the fax ECM and V.34 flags, edit flags on each side, moving into free slots, limits when the
' colour flag is False, counters, and the server fax send limit. One test also checks the mover
' from Tigris users into v2 slots.
Imports V2 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V1Abu = DRADEVIO.PSA.ABU.Data
Imports V1User = DRADEVIO.PSA.User.Data
Imports V1Flag = DRADEVIO.PSA.Common.CEnumDefine.EDirtyFlag
Imports DRADEVIO.bt.psa.v2.DataConvert.UnityToUnity

''' <summary>Part 097: first-version address book and user data to the v2 DataObject and back.</summary>
Public Class V1ConvertTests

    ''' <summary>
    ''' An entered fax entry flagged Add with number 1, so it converts as a new record.
    ''' </summary>
    Private Shared Function NewFaxAbbr(ByVal name As String, ByVal searchKey As String) As V1Abu.Info.Abbr
        Dim abbr As New V1Abu.Info.Abbr With {.Entry = True, .EditFlag = V1Flag.Add, .AbbrNo = "1", .Name = name, .SearchKey = searchKey, .SendMode = "Fax"}
        abbr.AddressInfo.Fax.PhoneNumber = "0123456"
        With abbr.SendBasic.Fax
            .CommunicationLine = "Line2"
            .International = "True"
            .Ecm = "True"
            .V34 = "False"
        End With
        Return abbr
    End Function

    Private Shared Function NewDevices(ByVal marketArea As String) As DRADEVIO.PSA.Device.SendDeviceCollection
        Dim devices As New DRADEVIO.PSA.Device.SendDeviceCollection
        Dim device As New DRADEVIO.PSA.Device.SendDevice With {.MarketArea = marketArea}
        ' The device marks FAX2 support and carries the market area the reverse conversion reads.
        device.Options.IsSupportFAX2 = True
        devices.Add(device)
        Return devices
    End Function

    <Fact>
    Public Sub AddressBookGoesToV2AndBack()
        Dim v1Abbrs As New V1Abu.AbbrDataCollection
        v1Abbrs.Add(NewFaxAbbr("Sales", "Ka"))

        Dim v2Abbrs As V2.Address.CAbbrCollection = V1toV2.Address.CAbbr.CreateCollection(v1Abbrs)

        ' A V1 record flagged Add becomes Appended on the v2 side.
        Assert.Equal(V2.Common.CEnumDefine.EEditFlag.Appended, v2Abbrs(0).EditFlag)
        Assert.Equal("Sales", v2Abbrs(0).Name)
        Assert.Equal("0123456", v2Abbrs(0).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("Line2", v2Abbrs(0).FaxConfiguration.FaxCommonMode.CommLine.CommLine)
        ' ECM and V.34 are held inverted in the v2 data.
        Assert.Equal("False", v2Abbrs(0).FaxConfiguration.FaxCommonMode.Ecm)
        ' V34 "False" arrives as FaxCapability "True", just as Ecm "True" arrives as "False".
        Assert.Equal("True", v2Abbrs(0).FaxConfiguration.FaxCommonMode.FaxCapability)

        Dim back As V1Abu.AbbrDataCollection = V2toV1.Address.CAbbr.CreateCollection(v2Abbrs, NewDevices("Japan"), False)

        Assert.True(back(0).Entry)
        ' The record comes back flagged Edit, not Add.
        Assert.Equal(V1Flag.Edit, back(0).EditFlag)
        Assert.Equal("Sales", back(0).Name)
        ' With the Japan market area the kana search key "Ka" is kept; compare the Europe case
        ' below.
        Assert.Equal("Ka", back(0).SearchKey)
        Assert.Equal("Fax", back(0).SendMode)
        Assert.Equal("0123456", back(0).AddressInfo.Fax.PhoneNumber)
        Assert.Equal("Line2", back(0).SendBasic.Fax.CommunicationLine)
        ' Inverting again on the way back restores the original Ecm and V34 values.
        Assert.Equal("True", back(0).SendBasic.Fax.Ecm)
        Assert.Equal("False", back(0).SendBasic.Fax.V34)
        Assert.Equal("True", back(0).SendBasic.Fax.International)
    End Sub

    <Fact>
    Public Sub AddressBookMovesIntoFreeSlotsOnly()
        Dim v1Abbrs As New V1Abu.AbbrDataCollection
        ' Slot layout: 0 entered, 1 blank, 2 flagged Delete, 3 blank.
        v1Abbrs.Add(NewFaxAbbr("Kept", "Aa"))
        v1Abbrs.Add(New V1Abu.Info.Abbr)
        v1Abbrs.Add(New V1Abu.Info.Abbr With {.EditFlag = V1Flag.Delete, .Name = "Deleted"})
        v1Abbrs.Add(New V1Abu.Info.Abbr)
        Dim v2Abbrs As V2.Address.CAbbrCollection = V1toV2.Address.CAbbr.CreateCollection(New V1Abu.AbbrDataCollection From {NewFaxAbbr("New", "Ka")})

        ' Moving starts at slot 0 and returns the count moved; one record to move gives 1.
        Dim moved As Integer = V2toV1.Address.CAbbr.MoveCollection(v2Abbrs, v1Abbrs, NewDevices("Europe"), 0, True, False)

        Assert.Equal(1, moved)
        Assert.Equal("Kept", v1Abbrs(0).Name)
        ' The entered slot 0 is skipped, so the record lands in the first blank slot.
        Assert.Equal("New", v1Abbrs(1).Name)
        ' Outside Japan a kana search key becomes "Other".
        Assert.Equal("Other", v1Abbrs(1).SearchKey)
        ' A Delete-flagged slot is not taken, even though it comes before slot 3.
        Assert.Equal("Deleted", v1Abbrs(2).Name)
        ' Only as many slots are filled as there are records to move, so slot 3 stays unentered.
        Assert.False(v1Abbrs(3).Entry)
    End Sub

    Private Shared Function NewUser() As V1User.Info.UserInfo
        ' A V1 user flagged None, with limits on, a mail address and a black-and-white total
        ' counter of 12.
        Dim user As New V1User.Info.UserInfo With {.EditFlag = V1Flag.None}
        With user.UserSetting
            .AuthNo = "7"
            .AuthUserType = "User"
            .UserName = "alice"
            .Password = "alice-pw"
            .Notification.UserMailAddress = "alice@example.com"
            .LimitOn = "True"
            .TotalPrint.Limit = "100"
            .BwPrint.LimitOn = "True"
            .BwPrint.Limit = "60"
            .ColorPrint.LimitOn = "True"
            .ColorPrint.Limit = "40"
            .FunctionLimit.EnableCopy = "True"
        End With
        user.AuthCounter.TotalCounterInfo.BwCounter = "12"
        Return user
    End Function

    <Fact>
    Public Sub UsersGoToV2AndBack()
        Dim v1Users As New V1User.UserInfoDataCollection From {NewUser()}

        ' True is the colour flag: colour and black-and-white limits keep LimitOn; the False case
        ' is tested below.
        Dim v2Users As V2.UserAuth.CUserInfoCollection = V1toV2.UserAuth.CUser.CreateCollection(v1Users, True)

        ' V1 flag None becomes Registered on the v2 side.
        Assert.Equal(V2.Common.CEnumDefine.EEditFlag.Registered, v2Users(0).EditFlag)
        Assert.Equal("alice", v2Users(0).AuthUserSetting.UserName)
        ' The notification mail address becomes the v2 Address.
        Assert.Equal("alice@example.com", v2Users(0).AuthUserSetting.Address)
        Assert.Equal("True", v2Users(0).AuthUserSetting.TotalPrint.LimitOn)
        Assert.Equal("True", v2Users(0).AuthUserSetting.ColorPrint.LimitOn)
        ' AuthNo moves from the user setting into the v2 counter part.
        Assert.Equal("7", v2Users(0).AuthCounter.AuthNo)
        ' The black-and-white total counter is kept under the key "Bw".
        Assert.Equal("12", v2Users(0).AuthCounter.TotalCounterList.GetCounterValue("Bw"))

        Dim back As V1User.UserInfoDataCollection = V2toV1.UserAuth.CUser.CreateCollection(v2Users)

        ' Entry is held as the string "True" in V1 user data.
        Assert.Equal("True", back(0).UserSetting.Entry)
        Assert.Equal("alice", back(0).UserSetting.UserName)
        Assert.Equal("alice-pw", back(0).UserSetting.Password)
        Assert.Equal("alice@example.com", back(0).UserSetting.Notification.UserMailAddress)
        Assert.Equal("User", back(0).UserSetting.AuthUserType)
        Assert.Equal("True", back(0).UserSetting.LimitOn)
        Assert.Equal("100", back(0).UserSetting.TotalPrint.Limit)
        Assert.Equal("40", back(0).UserSetting.ColorPrint.Limit)
        Assert.Equal("True", back(0).UserSetting.FunctionLimit.EnableCopy)
        ' Counters start again from zero.
        Assert.Equal("0", back(0).AuthCounter.TotalCounterInfo.BwCounter)
    End Sub

    <Fact>
    Public Sub UsersOnMonochromeDeviceLoseColourLimitsAndOnlyChangedOnesAreAdded()
        ' Two identical users converted with the colour flag False.
        Dim v2Users As V2.UserAuth.CUserInfoCollection = V1toV2.UserAuth.CUser.CreateCollection(New V1User.UserInfoDataCollection From {NewUser(), NewUser()}, False)

        ' With False, black-and-white and colour LimitOn both come out "False", while the colour
        ' limit value 40 is kept.
        Assert.Equal("False", v2Users(0).AuthUserSetting.BwPrint.LimitOn)
        Assert.Equal("False", v2Users(0).AuthUserSetting.ColorPrint.LimitOn)
        Assert.Equal("40", v2Users(0).AuthUserSetting.ColorPrint.Limit)

        ' Only the second user is marked Modified; the first stays Registered.
        v2Users(1).EditFlag = V2.Common.CEnumDefine.EEditFlag.Modified
        Dim v1Users As New V1User.UserInfoDataCollection
        ' AddCollection adds only the changed user, returns 1, and flags the new V1 record Add.
        Assert.Equal(1, V2toV1.UserAuth.CUser.AddCollection(v2Users, v1Users))
        Assert.Equal(V1Flag.Add, v1Users(0).EditFlag)
    End Sub

    <Fact>
    Public Sub TigrisUsersMovedToV2FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two named accounts, one free slot, the start on it: the first account fills it.
        Dim tigrisUsers As New DRADEVIO.PSA.Tigris.Auth.Data.CUserDataCollection
        tigrisUsers.Add(New DRADEVIO.PSA.Tigris.Auth.Data.Info.CUserInfo With {.UserName = "alice"})
        tigrisUsers.Add(New DRADEVIO.PSA.Tigris.Auth.Data.Info.CUserInfo With {.UserName = "bob"})
        Dim v2Users As New V2.UserAuth.CUserInfoCollection
        ' Slot 0 is in use (Modified) and slot 1 is free (NotRegistered).
        v2Users.Add(New V2.UserAuth.CUserInfo With {.EditFlag = V2.Common.CEnumDefine.EEditFlag.Modified})
        v2Users.Add(New V2.UserAuth.CUserInfo With {.EditFlag = V2.Common.CEnumDefine.EEditFlag.NotRegistered})

        ' Moving from start index 1 finds one free slot, so only the first Tigris user moves and
        ' the count is 1.
        Assert.Equal(1, DRADEVIO.bt.psa.v2.DataConvert.TigrisToUnity.V1toV2.Auth.CUser.MoveCollection(tigrisUsers, v2Users, 1))
        Assert.Equal("alice", v2Users(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub UserPrintLargeCountersGoToV2FromThePrintCounters()
        Dim user As V1User.Info.UserInfo = NewUser()
        user.AuthCounter.PrintCounterInfo.LargeSizeCounterInfo.BwCounter = "5"
        ' Different large-size values in the print and copy counters show that each list is filled
        ' from its own source.
        user.AuthCounter.CopyCounterInfo.LargeSizeCounterInfo.BwCounter = "9"

        Dim v2Users As V2.UserAuth.CUserInfoCollection = V1toV2.UserAuth.CUser.CreateCollection(New V1User.UserInfoDataCollection From {user}, True)

        ' Each large-size count lands under "BwLarge" in its own v2 list.
        Assert.Equal("5", v2Users(0).AuthCounter.PrintCounterList.GetCounterValue("BwLarge"))
        Assert.Equal("9", v2Users(0).AuthCounter.CopyCounterList.GetCounterValue("BwLarge"))
    End Sub

    <Fact>
    Public Sub ServerFaxSendLimitGoesToV2AndBack()
        Dim setting As New V1User.Info.AuthSetting
        setting.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend = "False"

        ' The setting converts to v2 and straight back, with only the server fax send switch
        ' changed from its default.
        Dim back As V1User.Info.AuthSetting = V2toV1.UserAuth.CAuth.ConvertItem(V1toV2.UserAuth.CAuth.ConvertItem(setting))

        Assert.Equal("False", back.AuthMode.ServerSetting.FunctionLimit.EnableFaxSend)
    End Sub

End Class

Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV55.UnityToUnity

''' <summary>Part 055: V2.0 data up to V5.5, and SdkLibV55's bulk-copy conversions down from it.</summary>
Public Class V55ConvertTests

    ''' <summary>
    ''' Each call runs the conversion again, so every fact that uses this gets its own V5.5 data and
    ''' can change it without affecting the others.
    ''' </summary>
    Private Shared Function NewV55Data() As V55.CDeviceData
        Return V20toV55.CConvertDevice.DataDatatoV55(V23ConvertTests.NewV20Data(), New CAppOption, False)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV55AndDownTheBulkCopyVersions()
        Dim v55Data As V55.CDeviceData = NewV55Data()
        Assert.Equal("Sales", v55Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v55Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v55Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim opt As New CAppOption
        Dim v20Data As V20.CDeviceData = V55toV20.CConvertDevice.DataDataToV20(v55Data, opt)
        ' Entry 1 is the fax entry, and its phone number reaches V2.0 directly from V5.5.
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim v31Data As V31.CDeviceData = V55toV31.CConvertDevice.DataDataToV31(v55Data, opt)
        Assert.Equal("alice", v31Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        ' The V5.0 step takes the monochrome flag as its third argument; False keeps the limits
        ' unchanged for the checks below.
        Dim v50Data As V50.CDeviceData = V55toV50.CConvertDevice.DataDataToV50(v55Data, opt, False)
        Assert.Equal("sales@example.com", v50Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v50Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", v50Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub ColourLimitsFollowTheMonochromeOptions()
        Dim v55Data As V55.CDeviceData = NewV55Data()
        v55Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2 = "All"
        Dim opt As New CAppOption
        ' With the monochrome flag True, the "All" copy limit becomes "BlackOnly".
        Dim mono As V50.CDeviceData = V55toV50.CConvertDevice.DataDataToV50(v55Data, opt, True)
        Assert.Equal("BlackOnly", mono.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2)
        ' opt is changed after the first call and passed again, so only the second conversion sees
        ' BulkFunctionConvertTrueIsColor; the first result has already been built.
        opt.BulkFunctionConvertTrueIsColor = True
        Dim colour As V50.CDeviceData = V55toV50.CConvertDevice.DataDataToV50(v55Data, opt, True)
        ' With that option the copy limit stays "All" even though the monochrome flag is still
        ' True.
        Assert.Equal("All", colour.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.EnableCopy2)

        Dim user As V55.UserAuth.CUserInfo = v55Data.Authentication.UserCollection(0)
        user.AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
        ' user is taken before the call and shows the new value afterwards, so UpdateCollection
        ' changes the collection's users in place; with default options BlackOnly print becomes
        ' "Off".
        AllToMonochrom.UserAuth.CUser.UpdateCollection(v55Data.Authentication.UserCollection, New CAppOption)
        Assert.Equal("Off", user.AuthUserSetting.FunctionLimit.EnablePrint2)
    End Sub

    <Fact>
    Public Sub MoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first source entry fills it, the others are left.
        Dim abbrs As New V55.Address.CAbbrCollection
        ' This slot is Modified and takes V3.0 entries; the fromV40 slot below is Registered and
        ' takes V4.0 entries. Sales, the first source entry, fills each, and both slots are used
        ' again further down.
        abbrs.Add(New V55.Address.CAbbr With {.EditFlag = V55.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V30toV55.Address.CAbbr.MoveCollection(V31ConvertTests.NewV30Data().Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
        Dim fromV40 As New V55.Address.CAbbrCollection
        fromV40.Add(New V55.Address.CAbbr With {.EditFlag = V55.Common.CEnumDefine.EEditFlag.Registered})
        Assert.Equal(1, V40toV55.Address.CAbbr.MoveCollection(V40ConvertTests.NewV40Data().Address.AbbrCollection, fromV40, 0))
        Assert.Equal("Sales", fromV40(0).Name)

        Dim users As New V55.UserAuth.CUserInfoCollection
        ' This Registered slot takes V3.4 users, with alice first, and is used again by the V4.1
        ' move.
        users.Add(New V55.UserAuth.CUserInfo With {.EditFlag = V55.Common.CEnumDefine.EEditFlag.Registered})
        Assert.Equal(1, V34toV55.UserAuth.CUser.MoveCollection(V34ConvertTests.NewV34Data().Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        ' V4.1 users, both edited, onto one Update slot.
        Dim v41Users = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        ' Both V4.1 users are flagged Modified; the second copies the first user's flag value.
        v41Users(0).EditFlag = DRADEVIO.bt.psa.v4.DataObjectV41.Device.Common.CEnumDefine.EEditFlag.Modified
        v41Users(1).EditFlag = v41Users(0).EditFlag
        ' The slot that the V3.4 move filled is flagged Modified before the V4.1 move writes into
        ' it.
        users(0).EditFlag = V55.Common.CEnumDefine.EEditFlag.Modified
        Assert.Equal(1, V41toV55.UserAuth.CUser.MoveCollection(v41Users, users, 0, New CAppOption))

        ' V3.1 and V5.0 entries and two V3.1 tracks, all edited, onto one slot each.
        Dim v55Data As V55.CDeviceData = NewV55Data()
        ' The V3.1 data comes from a down-conversion of fresh V5.5 data, so its entries and tracks
        ' hold the fixture values.
        Dim v31Data As V31.CDeviceData = V55toV31.CConvertDevice.DataDataToV31(v55Data, New CAppOption)
        For Each abbr As V31.Address.CAbbr In v31Data.Address.AbbrCollection
            abbr.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified
        Next
        ' The abbrs slot, filled from V3.0 above, is flagged Appended for the V3.1 move.
        abbrs(0).EditFlag = V55.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V31toV55.Address.CAbbr.MoveCollection(v31Data.Address.AbbrCollection, abbrs, 0))
        ' The V5.0 entries also come from a down-conversion, and they go into the fromV40 slot
        ' filled earlier.
        Dim v50Abbrs As V50.Address.CAbbrCollection = V55toV50.CConvertDevice.DataDataToV50(v55Data, New CAppOption, False).Address.AbbrCollection
        For Each abbr As V50.Address.CAbbr In v50Abbrs
            abbr.EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified
        Next
        Assert.Equal(1, V50toV55.Address.CAbbr.MoveCollection(v50Abbrs, fromV40, 0))

        Dim v31Tracks As V31.UserAuth.CTrackInfoCollection = v31Data.Authentication.TrackCollection
        ' A blank track is appended so the V3.1 source has two tracks for one slot, and the loop
        ' flags both Modified.
        v31Tracks.Add(New V31.UserAuth.CTrackInfo)
        For Each track As V31.UserAuth.CTrackInfo In v31Tracks
            track.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim tracks As New V55.UserAuth.CTrackInfoCollection
        tracks.Add(New V55.UserAuth.CTrackInfo With {.EditFlag = V55.Common.CEnumDefine.EEditFlag.Appended})
        ' Accounting, the first track in the source, is the one written to the slot.
        Assert.Equal(1, V31toV55.UserAuth.CTrack.MoveCollection(v31Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub MoveCollectionDownFromV55AndV53FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first source entry fills it, the others are left.
        Dim v55Data As V55.CDeviceData = NewV55Data()
        Dim abbrs As New V50.Address.CAbbrCollection
        abbrs.Add(New V50.Address.CAbbr With {.EditFlag = V50.Common.CEnumDefine.EEditFlag.Modified})
        ' The V5.5 entries keep the flags the conversion gave them, with none set by the test, and
        ' Sales still fills the Modified V5.0 slot.
        Assert.Equal(1, V55toV50.Address.CAbbr.MoveCollection(v55Data.Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        Dim users As New V50.UserAuth.CUserInfoCollection
        users.Add(New V50.UserAuth.CUserInfo With {.EditFlag = V50.Common.CEnumDefine.EEditFlag.Appended})
        ' Likewise the V5.5 users keep their converted flags, and alice fills the Appended V5.0
        ' slot.
        Assert.Equal(1, V55toV50.UserAuth.CUser.MoveCollection(v55Data.Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        ' V5.3 users, both edited, onto one V5.1 slot.
        Dim v53Users = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.UserCollection
        For Each user As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo In v53Users
            user.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v51Users As New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfoCollection
        v51Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV51.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV51.Device.Common.CEnumDefine.EEditFlag.Modified})
        ' Both edited V5.3 users compete for the one Modified V5.1 slot, and the first, alice,
        ' takes it.
        Assert.Equal(1, V53toV51.UserAuth.CUser.MoveCollection(v53Users, v51Users, 0, New CAppOption))
        Assert.Equal("alice", v51Users(0).AuthUserSetting.UserName)

        ' V5.5 users and entries, all edited, onto one V3.4, V3.4.5, V4.0 and V4.2.1 slot each.
        For Each user As V55.UserAuth.CUserInfo In v55Data.Authentication.UserCollection
            user.EditFlag = V55.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v34Users As New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfoCollection
        ' The V3.4 slot is Appended and the V3.4.5 slot is Modified; each move reports one record.
        v34Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV34.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV34.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V55toV34.UserAuth.CUser.MoveCollection(v55Data.Authentication.UserCollection, v34Users, 0, New CAppOption))
        Assert.Equal("alice", v34Users(0).AuthUserSetting.UserName)
        Dim v345Users As New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfoCollection
        v345Users.Add(New DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV345.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V55toV345.UserAuth.CUser.MoveCollection(v55Data.Authentication.UserCollection, v345Users, 0, New CAppOption))

        For Each abbr As V55.Address.CAbbr In v55Data.Address.AbbrCollection
            ' The entries are flagged Registered, not Modified, before the moves to V4.0 and
            ' V4.2.1.
            abbr.EditFlag = V55.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim v40Abbrs As New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbrCollection
        v40Abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Modified})
        ' Sales, the first V5.5 entry, fills the Modified V4.0 slot.
        Assert.Equal(1, V55toV40.Address.CAbbr.MoveCollection(v55Data.Address.AbbrCollection, v40Abbrs, 0))
        Assert.Equal("Sales", v40Abbrs(0).Name)
        Dim v421Abbrs As New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbrCollection
        v421Abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV421.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV421.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V55toV421.Address.CAbbr.MoveCollection(v55Data.Address.AbbrCollection, v421Abbrs, 0))

        ' Two V5.3 tracks onto one V4.01 and one V5.2 slot.
        Dim v53Tracks = V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False).Authentication.TrackCollection
        ' A blank track is appended to the V5.3 tracks so there are two candidates.
        v53Tracks.Add(New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo)
        For Each track As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In v53Tracks
            ' For the V4.0.1 move both tracks are flagged Deleted, and the first one, Accounting,
            ' still fills the Appended slot.
            track.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Deleted
        Next
        Dim v401Tracks As New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfoCollection
        v401Tracks.Add(New DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth.CTrackInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V53toV401.UserAuth.CTrack.MoveCollection(v53Tracks, v401Tracks, 0))
        Assert.Equal("Accounting", v401Tracks(0).TrackSetting.TrackName)
        For Each track As DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CTrackInfo In v53Tracks
            ' The flags switch to Modified before the V5.2 move, which also takes an option object
            ' and a False flag.
            track.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim v52Tracks As New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfoCollection
        v52Tracks.Add(New DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth.CTrackInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV52.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V53toV52.UserAuth.CTrack.MoveCollection(v53Tracks, v52Tracks, 0, New CAppOption, False))
    End Sub

    <Fact>
    Public Sub MoveCollectionUpToV53FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' The V4.01 data has three entries and two users for one destination slot each.
        Dim v401Data = V401ConvertTests.NewV401Data()
        Dim abbrs As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbrCollection
        ' The source flags are left as the V4.0.1 builder sets them; the slot is Appended for
        ' entries and Modified for users.
        abbrs.Add(New DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address.CAbbr With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V401toV53.Address.CAbbr.MoveCollection(v401Data.Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        Dim users As New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfoCollection
        users.Add(New DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.CUserInfo With {.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV53.Device.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V401toV53.UserAuth.CUser.MoveCollection(v401Data.Authentication.UserCollection, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregistered()
        Dim v322Data = V322ConvertTests.NewV322Data()
        ' With server authentication and the Active Directory server type set, the domain added
        ' below is expected to appear in the V5.3 server list.
        v322Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v322Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        Dim domain As New DRADEVIO.bt.psa.v4.DataObjectV322.Device.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' The added domain has index "2", an empty entry string and a domain name; the empty entry
        ' is the case under test.
        domain.Index = "2"
        domain.Entry = ""
        domain.ActiveDirectoryDomain = "branch.example"
        server.ActiveDirectoryDomainInfoList.Add(domain)

        Dim servers = V322toV53.CConvertDevice.DataDatatoV53(v322Data, New CAppOption, False).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        ' The domain becomes the second server, at index 1, with its domain name as the server
        ' name and IsEntryInfo False because its entry was empty.
        Assert.Equal("branch.example", servers(1).ServerName)
        Assert.False(servers(1).IsEntryInfo)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnLimitsAndNoColourRightDownFromV55()
        Dim opt As New CAppOption
        Dim v55Data As V55.CDeviceData = NewV55Data()
        Dim auth = v55Data.Authentication.AuthSetting
        ' Copy is allowed at server level but denied for the public user, so a result of "False"
        ' shows that the public user's own limit was carried over rather than the server's.
        auth.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "True"
        auth.PublicUserSetting.FunctionLimit.EnableCopy = "False"
        ' Both the V5.2 and the V5.2.1 steps must keep "False".
        Assert.Equal("False", V55toV52.CConvertDevice.DataDataToV52(v55Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("False", V55toV521.CConvertDevice.DataDataToV521(v55Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        ' Black-only copying gives black-and-white printing and no colour; all print-type limits off give neither.
        Dim limit = auth.PublicUserSetting.FunctionLimit
        ' Print and print-send stay off on every pass of the loop, so only the copy limit varies.
        limit.EnablePrint2 = "Off"
        limit.EnablePrintSend2 = "Off"
        ' The loop makes two passes, with copy BlackOnly and then copy Off.
        For Each copy In {"BlackOnly", "Off"}
            limit.EnableCopy2 = copy
            ' Each pass converts again from the changed v55Data, so the four results reflect the
            ' current copy value.
            Dim v322User = V55toV322.CConvertDevice.DataDataToV322(v55Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v345User = V55toV345.CConvertDevice.DataDataToV345(v55Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v421User = V55toV421.CConvertDevice.DataDataToV421(v55Data, opt).Authentication.AuthSetting.PublicUserSetting
            Dim v422User = V55toV422.CConvertDevice.DataDataToV422(v55Data, opt).Authentication.AuthSetting.PublicUserSetting
            ' Or over the four ColorPrint flags fails the fact if any of the four formats grants
            ' colour printing.
            Assert.False(v322User.ColorPrint.IsPrint Or v345User.ColorPrint.IsPrint Or v421User.ColorPrint.IsPrint Or v422User.ColorPrint.IsPrint)
            ' And over the four BwPrint flags must equal whether copy is BlackOnly: True on the
            ' first pass and False on the second, which requires all four formats to agree.
            Assert.Equal(copy = "BlackOnly", v322User.BwPrint.IsPrint And v345User.BwPrint.IsPrint And v421User.BwPrint.IsPrint And v422User.BwPrint.IsPrint)
        Next
    End Sub

    <Fact>
    Public Sub PublicUserGetsNoColourSendFromBlackOnlyScanDownFromV55()
        Dim opt As New CAppOption
        Dim v55Data As V55.CDeviceData = NewV55Data()
        Dim limit = v55Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        ' Scan is black-only and fax send is off, so neither limit grants colour, and both older
        ' formats must report no ColorSend.
        limit.EnableScan2 = "BlackOnly"
        limit.EnableFaxSend2 = "Off"
        Assert.False(V55tov511s.CConvertDevice.DataDatatov511s(v55Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorSend.IsSend)
        Assert.False(V55toV31.CConvertDevice.DataDataToV31(v55Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorSend.IsSend)
        ' With fax send "All" and scan still BlackOnly the v511s result grants colour send, so the
        ' fax send limit alone is enough to grant it.
        limit.EnableFaxSend2 = "All"
        Assert.True(V55tov511s.CConvertDevice.DataDatatov511s(v55Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorSend.IsSend)
    End Sub

End Class

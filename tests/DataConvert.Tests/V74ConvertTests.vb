' Uses xUnit facts to take V2.0 data up to V7.4 and back down to every older format from V7.1 to
' V2.0. Each check reads one address, user or track field, and the V3.0 and V2.0 data come both
' through V3.1 and directly. Other facts check several things: public-user function limits stay
' apart from server limits on each V5.x, V6.x and V7.x target and on the way up; MoveCollection
' with start index 1 fills only the last slot; track upload and download rights keep their own
' flags from V6.0, V6.2 and V6.5; and colour print is denied for black-only or absent limits. The
' last fact checks that conversion to V3.0 without an app option throws.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V74 = DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity

''' <summary>Part 108: V2.0 data up to V7.4 (e-mail entries left out on the way), and V7.4 data down the older formats.</summary>
Public Class V74ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV74AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' This V7.4 object is the source for every downward call in this test.
        Dim v74Data As V74.CDeviceData = V20toV74.CConvertDevice.DataDatatoV74(V23ConvertTests.NewV20Data(), opt, False)

        ' V30toV74 leaves out e-mail entries: the fax and the box entry remain.
        Assert.Equal(2, v74Data.Address.AbbrCollection.Count)
        ' With the e-mail entries gone, the fax entry comes first.
        Assert.Equal("Office fax", v74Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v74Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v74Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' V7.1 keeps the two entries in order, so the box entry Scans is second.
        Assert.Equal("Scans", V74toV71.CConvertDevice.DataDatatoV71(v74Data, opt, False).Address.AbbrCollection(1).Name)
        ' These are direct downward targets, each read on one user or track field.
        Assert.Equal("alice", V74toV65.CConvertDevice.DataDatatoV65(v74Data, opt, False).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("bob", V74toV53.CConvertDevice.DataDataToV53(v74Data, opt, False).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V74toV515s.CConvertDevice.DataDatatoV515s(v74Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V74toV42.CConvertDevice.DataDataToV42(v74Data, opt).Authentication.UserCollection(1).AuthUserSetting.UserName)

        Assert.Equal("Office fax", V74toV34.CConvertDevice.DataDataToV34(v74Data, opt).Address.AbbrCollection(0).Name)
        ' Here V3.0 is reached through V3.1: V74toV31 with the app option, then V31toV30 without
        ' one.
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V74toV31.CConvertDevice.DataDataToV31(v74Data, opt))
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", V30toV20.CConvertDevice.DataDataToV20(v30Data).Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' With no e-mail entries left, the first V2.0 entry is checked by its fax number.
        Dim v20Data As V20.CDeviceData = V74toV20.CConvertDevice.DataDataToV20(v74Data, opt)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsGoingDownFromV74()
        ' The public user is a user of its own on the device: the server setting's limits are not its own.
        Dim opt As New CAppOption
        Dim v74Data As V74.CDeviceData = V20toV74.CConvertDevice.DataDatatoV74(V23ConvertTests.NewV20Data(), opt, False)
        ' Scan and copy are both set opposite between the server and the public user. V5.x targets
        ' are checked on copy, and V6.x and V7.x targets on scan.
        v74Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        v74Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan = "False"
        ' Copy uses a different set of values from scan: All for the server and Off for the public
        ' user.
        v74Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "All"
        v74Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"

        ' Each V5.x target must show the public user's Off, not the server's All.
        Assert.Equal("Off", V74toV50.CConvertDevice.DataDataToV50(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V74toV52.CConvertDevice.DataDataToV52(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V74toV521.CConvertDevice.DataDataToV521(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V74toV53.CConvertDevice.DataDataToV53(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V74toV54.CConvertDevice.DataDataToV54(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        Assert.Equal("Off", V74toV55.CConvertDevice.DataDataToV55(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        ' Each V6.x and V7.x target must show the public user's False, not the server's True.
        Assert.Equal("False", V74toV60.CConvertDevice.DataDataToV60(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV61.CConvertDevice.DataDataToV61(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV612.CConvertDevice.DataDatatoV612(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV613.CConvertDevice.DataDatatoV613(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV62.CConvertDevice.DataDatatoV62(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV63.CConvertDevice.DataDatatoV63(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV64.CConvertDevice.DataDatatoV64(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV65.CConvertDevice.DataDatatoV65(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV66.CConvertDevice.DataDatatoV66(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV66s.CConvertDevice.DataDatatoV66s(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV67.CConvertDevice.DataDatatoV67(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV70.CConvertDevice.DataDatatoV70(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V74toV71.CConvertDevice.DataDatatoV71(v74Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedUpToV74FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' The V7.4 list's last entry is its only free slot: the first of two qualifying V2.0
        ' entries fills it, and the second finds no slot left.
        Dim tracks As V20.UserAuth.CTrackInfoCollection = V23ConvertTests.NewV20Data().Authentication.TrackCollection
        ' The same track object is added again, which gives two qualifying source tracks competing
        ' for one free slot.
        tracks.Add(tracks(0))
        ' CreateCollection builds the V7.4 list from this source, giving slots for the tracks,
        ' which the next lines then re-mark.
        Dim destTracks As V74.UserAuth.CTrackInfoCollection = V20toV74.UserAuth.CTrack.CreateCollection(tracks)
        ' Slot 0 is Deleted and lies before start index 1. Slot 1 is Modified and renamed free so
        ' that any overwrite shows.
        destTracks(0).EditFlag = V74.Common.CEnumDefine.EEditFlag.Deleted
        destTracks(1).EditFlag = V74.Common.CEnumDefine.EEditFlag.Modified
        destTracks(1).TrackSetting.TrackName = "free"
        ' From start 1, one slot is open and two tracks qualify. The count is 1, and free is
        ' replaced by Accounting.
        Assert.Equal(1, V20toV74.UserAuth.CTrack.MoveCollection(tracks, destTracks, 1))
        Assert.Equal("Accounting", destTracks(1).TrackSetting.TrackName)

        Dim opt As New CAppOption
        Dim users As V20.UserAuth.CUserInfoCollection = V23ConvertTests.NewV20Data().Authentication.UserCollection
        ' The user list is built the same way from the two fixture users, alice and bob.
        Dim destUsers As V74.UserAuth.CUserInfoCollection = V20toV74.UserAuth.CUser.CreateCollection(users, opt)
        destUsers(0).EditFlag = V74.Common.CEnumDefine.EEditFlag.Deleted
        destUsers(1).EditFlag = V74.Common.CEnumDefine.EEditFlag.Appended
        destUsers(1).AuthUserSetting.UserName = "free"
        ' From start 1 only slot 1 is open: alice replaces free, and bob finds no slot.
        Assert.Equal(1, V20toV74.UserAuth.CUser.MoveCollection(users, destUsers, 1, opt))
        Assert.Equal("alice", destUsers(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub ThePublicUserKeepsItsOwnLimitsUpToV74()
        Dim opt As New CAppOption
        ' There are two sources, V6.1.3 and V7.1, each with server scan True and public scan
        ' False.
        Dim v613Data = DRADEVIO.bt.psa.v4.DataConvertV613.UnityToUnity.V20toV613.CConvertDevice.DataDatatoV613(V23ConvertTests.NewV20Data(), opt, False)
        v613Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        v613Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan = "False"
        Dim v71Data = DRADEVIO.bt.psa.v4.DataConvertV71.UnityToUnity.V20toV71.CConvertDevice.DataDatatoV71(V23ConvertTests.NewV20Data(), opt, False)
        v71Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableScan = "True"
        v71Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan = "False"

        ' Each upward converter must keep the public user's False.
        Assert.Equal("False", V613toV74.CConvertDevice.DataDatatoV74(v613Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
        Assert.Equal("False", V71toV74.CConvertDevice.DataDatatoV74(v71Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableScan)
    End Sub

    <Fact>
    Public Sub TracksKeepTheirOwnFileUploadAndDownloadRightsUpToV74()
        ' Upload off and download on: each right lands on its own V7.4 flag.
        Dim opt As New CAppOption
        Dim v60Data = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)
        ' There are three sources (V6.0, V6.2 and V6.5), each with the first track's upload off
        ' and download on. The opposite values would expose a converter that swapped the two
        ' rights or merged them into one.
        v60Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileUpload = False
        v60Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileDownload = True
        Dim v62Data = DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity.V20toV62.CConvertDevice.DataDatatoV62(V23ConvertTests.NewV20Data(), opt, False)
        v62Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileUpload = False
        v62Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileDownload = True
        Dim v65Data = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V20toV65.CConvertDevice.DataDatatoV65(V23ConvertTests.NewV20Data(), opt, False)
        v65Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileUpload = False
        v65Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileDownload = True

        ' The array literal collects the first track's converted limits from all three upward
        ' converters, and each must keep upload off and download on.
        For Each limit As V74.UserAuth.Parameter.CFunctionLimit In {
                V60toV74.CConvertDevice.DataDatatoV74(v60Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V62toV74.CConvertDevice.DataDatatoV74(v62Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V65toV74.CConvertDevice.DataDatatoV74(v65Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit}
            Assert.False(limit.IsEnableFileUpload)
            Assert.True(limit.IsEnableFileDownload)
        Next
    End Sub

    <Fact>
    Public Sub PublicUserWithoutColourLimitsGetsNoColourPrintOnV322V345AndV421()
        Dim opt As New CAppOption
        Dim v74Data As V74.CDeviceData = V20toV74.CConvertDevice.DataDatatoV74(V23ConvertTests.NewV20Data(), opt, False)
        Dim limit = v74Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        ' With print BlackOnly and print-send and copy off, black-only printing is the only
        ' print-type right.
        limit.EnablePrint2 = "BlackOnly"
        limit.EnablePrintSend2 = "Off"
        limit.EnableCopy2 = "Off"

        ' Black only: black-and-white printing, no colour.
        Dim v322 = V74toV322.CConvertDevice.DataDataToV322(v74Data, opt).Authentication.AuthSetting.PublicUserSetting
        ' V3.2.2, V3.4.5 and V4.2.1 each get B/W print and no colour print.
        Assert.False(v322.ColorPrint.IsPrint)
        Assert.True(v322.BwPrint.IsPrint)
        Dim v345 = V74toV345.CConvertDevice.DataDataToV345(v74Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(v345.ColorPrint.IsPrint)
        Assert.True(v345.BwPrint.IsPrint)
        Dim v421 = V74toV421.CConvertDevice.DataDataToV421(v74Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(v421.ColorPrint.IsPrint)
        Assert.True(v421.BwPrint.IsPrint)

        ' Print, print-send and copy all off: no printing at all.
        limit.EnablePrint2 = "Off"
        ' With print off as well, no print-type right is left, so colour print must be off in each
        ' of the three formats.
        Assert.False(V74toV322.CConvertDevice.DataDataToV322(v74Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
        Assert.False(V74toV345.CConvertDevice.DataDataToV345(v74Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
        Assert.False(V74toV421.CConvertDevice.DataDataToV421(v74Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub ConversionToV30WithoutAnAppOptionFailsInsteadOfDroppingTheUsers()
        ' Authentication data needs the app option: the V3.0 data is not returned as if converted.
        Dim v53Data = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' Nothing is passed as the app option. ThrowsAny accepts an exception of any type, so the
        ' test only requires that the call fails instead of returning data.
        Assert.ThrowsAny(Of Exception)(Function() V53toV30.CConvertDevice.DataDataToV30(v53Data, Nothing))
        Dim v74Data As V74.CDeviceData = V20toV74.CConvertDevice.DataDatatoV74(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' The same failure is required on the V7.4 to V3.0 path.
        Assert.ThrowsAny(Of Exception)(Function() V74toV30.CConvertDevice.DataDataToV30(v74Data, Nothing))
    End Sub

End Class

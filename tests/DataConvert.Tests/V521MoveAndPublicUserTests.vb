' Checks three converter behaviours around the V5.2.1 format with xUnit facts. The first is that
' MoveCollection fills a single destination slot that is already flagged as edited and reports one
' move, even when more source records are candidates. The second is that the public user's V5.x
' function limits become colour and black-and-white rights on older formats. The third is that an
' address flag carries upward, while a missing auth setting makes the step down to V3.0 throw.
' Each fact builds fresh data from helpers in other test classes, so the facts share no state and
' may run in any order.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV521.UnityToUnity

''' <summary>Part 117: moves onto a start on the last slot, the public user's limits for older devices, address flags and a failed step down to V3.0.</summary>
Public Class V521MoveAndPublicUserTests

    ''' <summary>
    ''' Converts the shared V2.0 fixture up to V5.2 with default options; the names asserted below,
    ''' such as the user alice and the track Accounting, come from that fixture.
    ''' </summary>
    Private Shared Function NewV52Data() As V52.CDeviceData
        Return DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity.V20tov52.CConvertDevice.DataDatatov52(V23ConvertTests.NewV20Data(), New CAppOption)
    End Function

    <Fact>
    Public Sub MoveCollectionIntoV521FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying source users (or tracks), the first fills it.
        Dim v30Users = V31ConvertTests.NewV30Data().Authentication.UserCollection
        ' Marking every source user Modified makes them all candidates, so the expected count of 1
        ' comes from the single destination slot and not from any filtering of the source.
        For Each user As V30.UserAuth.CUserInfo In v30Users
            user.EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V521.UserAuth.CUserInfoCollection
        users.Add(New V521.UserAuth.CUserInfo With {.EditFlag = V521.Common.CEnumDefine.EEditFlag.Modified})
        ' The third argument is the start position in the destination; the result is the number of
        ' records written, and the first source user, alice, lands in slot 0.
        Assert.Equal(1, V30toV521.UserAuth.CUser.MoveCollection(v30Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        Dim v52Tracks = NewV52Data().Authentication.TrackCollection
        ' Only the first V5.2 track is named; an edited blank track is appended so the source has
        ' more candidates than the one destination slot.
        v52Tracks(0).EditFlag = V52.Common.CEnumDefine.EEditFlag.Modified
        v52Tracks.Add(New V52.UserAuth.CTrackInfo With {.EditFlag = V52.Common.CEnumDefine.EEditFlag.Modified})
        Dim tracks As New V521.UserAuth.CTrackInfoCollection
        tracks.Add(New V521.UserAuth.CTrackInfo With {.EditFlag = V521.Common.CEnumDefine.EEditFlag.Modified})
        ' The assertion on the track name shows that the first, named track fills the slot rather
        ' than the appended blank one.
        Assert.Equal(1, V52toV521.UserAuth.CTrack.MoveCollection(v52Tracks, tracks, 0, False))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub PublicUserLimitedToBlackOnlyOrOffGetsNoColourOnOlderDevices()
        Dim v521Data As V521.CDeviceData = V20toV521.CConvertDevice.DataDatatoV521(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' limit is reached through v521Data, and the later conversions see the edits made to it,
        ' so every step below reads these values.
        Dim limit As V521.UserAuth.Parameter.CFunctionLimit = v521Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
        ' Print is black-only while print-send, copy and fax send are off, so any black-and-white
        ' print right can come only from the print limit.
        limit.EnablePrint2 = "BlackOnly" : limit.EnablePrintSend2 = "Off" : limit.EnableCopy2 = "Off"
        limit.EnableScan2 = "BlackOnly" : limit.EnableFaxSend2 = "Off"
        Dim opt As New CAppOption
        ' The string limits turn into separate boolean rights here: BlackOnly print gives BwPrint
        ' but not ColorPrint, and BlackOnly scan with fax send off gives no ColorSend.
        Dim pub As V521.UserAuth.Parameter.CAuthUserSetting = V52toV322.CConvertDevice.DataDataToV52(v521Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(pub.ColorPrint.IsPrint)
        Assert.True(pub.BwPrint.IsPrint)
        Assert.False(pub.ColorSend.IsSend)
        ' The same scan and fax limits go through a second down-conversion, which must also refuse
        ' colour sending.
        Assert.False(V52toV512s.CConvertDevice.DataDatatoV521(v521Data, opt).Authentication.AuthSetting.PublicUserSetting.ColorSend.IsSend)

        ' With print now Off as well as copy and print-send, nothing is left to grant either print
        ' right, so both flags are expected False.
        limit.EnablePrint2 = "Off"
        pub = V52toV345.CConvertDevice.DataDataToV52(v521Data, opt).Authentication.AuthSetting.PublicUserSetting
        Assert.False(pub.ColorPrint.IsPrint)
        Assert.False(pub.BwPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub AddressFlagsGoUpToV521AndAFailedStepDownToV30IsPassedOn()
        ' A single address entry is taken from fresh V5.2 data, given the TSI link flag, and
        ' converted on its own to check that the flag is kept.
        Dim abbr As V52.Address.CAbbr = NewV52Data().Address.AbbrCollection(0)
        abbr.IsLinkedToTsi = True
        Assert.True(V52toV521.Address.CAbbr.Convert(abbr).IsLinkedToTsi)

        ' Authentication without its auth setting: the V3.0 data is not returned as if converted.
        Dim v521Data As V521.CDeviceData = V20toV521.CConvertDevice.DataDatatoV521(V23ConvertTests.NewV20Data(), New CAppOption, False)
        ' Only the auth setting is removed and the rest of the authentication block is kept;
        ' ThrowsAny passes on any exception type, so the fact fixes only that the call throws and
        ' not which exception it raises.
        v521Data.Authentication.AuthSetting = Nothing
        Assert.ThrowsAny(Of Exception)(Function() V521toV30.CConvertDevice.DataDataToV30(v521Data, New CAppOption))
    End Sub

End Class

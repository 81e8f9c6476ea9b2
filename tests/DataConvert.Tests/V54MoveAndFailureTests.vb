Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV54.UnityToUnity

''' <summary>Part 087: moves onto a start on the last slot, and a failed step of the V5.4 to V3.0 conversion.</summary>
Public Class V54MoveAndFailureTests

    <Fact>
    Public Sub MoveCollectionUpToV54FillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: two qualifying source users (or tracks), the first fills it.
        Dim opt As New CAppOption
        ' The V2.0 to V4.2 step takes no option argument.
        Dim v42Users = DRADEVIO.bt.psa.v4.DataConvertV42.UnityToUnity.V20toV42.CConvertDevice.DataDataToV42(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        For Each user As V42.UserAuth.CUserInfo In v42Users
            user.EditFlag = V42.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V54.UserAuth.CUserInfoCollection
        ' This one slot is used again by the V5.3 move further down.
        users.Add(New V54.UserAuth.CUserInfo With {.EditFlag = V54.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V42toV54.UserAuth.CUser.MoveCollection(v42Users, users, 0, opt))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)

        Dim v53Users = DRADEVIO.bt.psa.v4.DataConvertV53.UnityToUnity.V20toV53.CConvertDevice.DataDatatoV53(V23ConvertTests.NewV20Data(), opt, False).Authentication.UserCollection
        For Each user As V53.UserAuth.CUserInfo In v53Users
            user.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified
        Next
        ' The slot is flagged Modified again before the V5.3 move, which writes into the same slot
        ' the V4.2 move has just filled.
        users(0).EditFlag = V54.Common.CEnumDefine.EEditFlag.Modified
        ' This converter takes an extra False argument; the expected result is still one move into
        ' the one slot.
        Assert.Equal(1, V53toV54.UserAuth.CUser.MoveCollection(v53Users, users, 0, opt, False))

        Dim v41Tracks = DRADEVIO.bt.psa.v4.DataConvertV41.UnityToUnity.V20toV41.CConvertDevice.DataDataToV41(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        ' Only the first V4.1 track is named; a blank Registered track is appended so the source
        ' has two candidates.
        v41Tracks(0).EditFlag = V41.Common.CEnumDefine.EEditFlag.Registered
        v41Tracks.Add(New V41.UserAuth.CTrackInfo With {.EditFlag = V41.Common.CEnumDefine.EEditFlag.Registered})
        Dim tracks As New V54.UserAuth.CTrackInfoCollection
        tracks.Add(New V54.UserAuth.CTrackInfo With {.EditFlag = V54.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V41toV54.UserAuth.CTrack.MoveCollection(v41Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        Dim v401Tracks = V401ConvertTests.NewV401Data().Authentication.TrackCollection
        v401Tracks(0).EditFlag = V401.Common.CEnumDefine.EEditFlag.Registered
        v401Tracks.Add(New V401.UserAuth.CTrackInfo With {.EditFlag = V401.Common.CEnumDefine.EEditFlag.Registered})
        ' Before the V4.0.1 move the same slot is flagged Appended instead of Modified, so a
        ' second destination state is exercised.
        tracks(0).EditFlag = V54.Common.CEnumDefine.EEditFlag.Appended
        Assert.Equal(1, V401toV54.UserAuth.CTrack.MoveCollection(v401Tracks, tracks, 0))
    End Sub

    <Fact>
    Public Sub ConversionDownToV30PassesOnAFailedStep()
        ' Authentication without its auth setting: the V3.0 data is not returned as if converted.
        Dim v54Data As V54.CDeviceData = V20toV54.CConvertDevice.DataDatatoV54(V23ConvertTests.NewV20Data(), New CAppOption, False)
        v54Data.Authentication.AuthSetting = Nothing
        ' ThrowsAny accepts any exception type, so the fact fixes only that the conversion throws
        ' and not which exception it raises.
        Assert.ThrowsAny(Of Exception)(Function() V54toV30.CConvertDevice.DataDataToV30(v54Data, New CAppOption))
    End Sub

    <Fact>
    Public Sub AddressesMovedFromV30FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source entry fills it (the others are deleted).
        Dim source As V30.Address.CAbbrCollection = V31ConvertTests.NewV30Data().Address.AbbrCollection
        ' Flagging every entry Deleted and then only entry 0 Modified leaves Sales as the single
        ' edited entry.
        For Each abbr As V30.Address.CAbbr In source
            abbr.EditFlag = V30.Common.CEnumDefine.EEditFlag.Deleted
        Next
        source(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V53.Address.CAbbrCollection
        ' The destination slot is Registered, unlike the Modified slots used for users and tracks
        ' above.
        dest.Add(New V53.Address.CAbbr With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Registered})
        Assert.Equal(1, V30toV53.Address.CAbbr.MoveCollection(source, dest, 0))
        Assert.Equal("Sales", dest(0).Name)
    End Sub

End Class

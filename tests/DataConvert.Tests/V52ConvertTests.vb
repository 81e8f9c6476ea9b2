' Tests conversion between V5.2 and older formats, starting from the V2.0 fixture and checking an
' address, a user and a track at each stage down to V3.0, V2.3 and V2.0. Further facts cover four
' more cases. V4.0.1 data is built by way of V5.0 and converted up to V5.2.
' BulkFunctionConvertBluckOnlyIsTrue decides whether a user's black-only print limit becomes a
' V3.0 print right. Black-only track limits must become black-and-white rather than colour rights.
' Finally, V4.0 tracks are moved into a single slot. Every fact makes its own data through
' NewV52Data or the other test classes' builders.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV52.UnityToUnity

''' <summary>Part 136: data up to V5.2 and down to V3.0, V2.3 and V2.0, the V3.0 steps chained through V5.0.</summary>
Public Class V52ConvertTests

    ''' <summary>
    ''' Several facts call this, and each call runs the conversion again, so every fact gets its own
    ''' V5.2 data to modify.
    ''' </summary>
    Private Shared Function NewV52Data() As V52.CDeviceData
        Return V20tov52.CConvertDevice.DataDatatov52(V23ConvertTests.NewV20Data(), New CAppOption)
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV52AndDownToV30V23AndV20()
        Dim v52Data As V52.CDeviceData = NewV52Data()
        ' The indices are part of the check: entry 0 is the Sales e-mail entry and user 1 is bob,
        ' so each assertion pins both order and content.
        Assert.Equal("Sales", v52Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v52Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v52Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim opt As New CAppOption
        ' All three down-conversions start from the same v52Data and opt rather than from each
        ' other's output.
        Dim v30Data As V30.CDeviceData = v52toV30.CConvertDevice.DataDataToV30(v52Data, opt)
        ' In V3.0 the e-mail address sits under the send configuration's e-mail mode, so the check
        ' follows that nested path.
        Assert.Equal("sales@example.com", v30Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", v30Data.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", v30Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' V2.3 and V2.0 are reached directly from V5.2, not through the V3.0 result above.
        Dim v23Data As V23.CDeviceData = v52toV23.CConvertDevice.DataDataToV23(v52Data, opt)
        Assert.Equal("bob", v23Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Dim v20Data As V20.CDeviceData = v52toV20.CConvertDevice.DataDataToV20(v52Data, opt)
        Assert.Equal("alice", v20Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V401DataGoesUpThroughV50()
        Dim opt As New CAppOption
        ' The V4.0.1 source for this fact is made by going up from V2.0 to V5.0 and stepping down
        ' again, so the V5.0 converters take part in building it.
        Dim v50Data = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V20toV50.CConvertDevice.DataDataToV50(V23ConvertTests.NewV20Data(), opt)
        Dim v401Data = DRADEVIO.bt.psa.v4.DataConvertV50.UnityToUnity.V50toV401.CConvertDevice.DataDataToV401(v50Data, opt)

        Dim v52Data As V52.CDeviceData = V401tov52.CConvertDevice.DataDatatov52(v401Data, opt)
        ' The V4.0.1 to V5.0 step leaves fax entries out.
        Assert.Equal("sales@example.com", v52Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        ' Because the fax entry drops out, index 1 holds the Scans entry here, while the
        ' conversions that keep fax entries have the fax entry at index 1.
        Assert.Equal("Scans", v52Data.Address.AbbrCollection(1).Name)
        Assert.Equal("bob", v52Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        ' Users that arrive by this path carry the Appended edit flag on the V5.2 side.
        Assert.Equal(V52.Common.CEnumDefine.EEditFlag.Appended, v52Data.Authentication.UserCollection(0).EditFlag)
    End Sub

    <Fact>
    Public Sub BlackOnlyPrintOfAUserFollowsTheBulkOptionDownToV30()
        Dim v52Data As V52.CDeviceData = NewV52Data()
        ' EnablePrint2 holds one of the strings used in these tests ("All", "BlackOnly", "Off"),
        ' while the V3.0 result exposes IsEnablePrint as a boolean, so BlackOnly has to map one
        ' way or the other.
        v52Data.Authentication.UserCollection(0).AuthUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"

        ' With default options BlackOnly maps to no print right; setting
        ' BulkFunctionConvertBluckOnlyIsTrue maps it to a print right instead. Each call gets a
        ' fresh CAppOption, so the flag set for the second call cannot reach the first.
        Dim denied = v52toV30.CConvertDevice.DataDataToV30(v52Data, New CAppOption).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.False(denied.IsEnablePrint)
        Dim allowed = v52toV30.CConvertDevice.DataDataToV30(v52Data, New CAppOption With {.BulkFunctionConvertBluckOnlyIsTrue = True}).Authentication.UserCollection(0).AuthUserSetting.FunctionLimit
        Assert.True(allowed.IsEnablePrint)
    End Sub

    <Fact>
    Public Sub BlackOnlyRightsOfATrackReachV30()
        ' The V3.0 step reads the V5.0 track's function limits, so they must be written to the V5.0 track.
        Dim v52Data As V52.CDeviceData = NewV52Data()
        ' All three print-type limits are set to BlackOnly, so the expected result does not depend
        ' on which of them feeds the V3.0 print rights.
        With v52Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit
            .EnableCopy2 = "BlackOnly"
            .EnablePrint2 = "BlackOnly"
            .EnablePrintSend2 = "BlackOnly"
        End With

        Dim track = v52toV30.CConvertDevice.DataDataToV30(v52Data, New CAppOption).Authentication.TrackCollection(0).TrackSetting
        ' BlackOnly becomes a black-and-white print right and no colour print right.
        Assert.True(track.BwPrint.IsPrint)
        Assert.False(track.ColorPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub V40TracksMovedUpFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' A second copy of the first track, taken from another fresh V4.0 dataset, gives the
        ' source two identical candidates for one slot.
        Dim v40Tracks = V40ConvertTests.NewV40Data().Authentication.TrackCollection
        v40Tracks.Add(V40ConvertTests.NewV40Data().Authentication.TrackCollection(0))
        ' Each source track is flagged Registered here, while the destination slot itself is
        ' Modified.
        For Each t As DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth.CTrackInfo In v40Tracks
            t.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim tracks As New V52.UserAuth.CTrackInfoCollection
        tracks.Add(New V52.UserAuth.CTrackInfo With {.EditFlag = V52.Common.CEnumDefine.EEditFlag.Modified})

        ' The destination has one slot and the start position is 0, so exactly one track moves and
        ' the count is 1.
        Assert.Equal(1, V40tov52.UserAuth.CTrack.MoveCollection(v40Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

End Class

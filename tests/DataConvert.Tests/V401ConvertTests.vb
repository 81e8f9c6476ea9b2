' Checks that the shared V2.0 sample from V23ConvertTests survives the trip up to V4.01 and then
' down every chain the converters offer from there. NewV401Data gives the common starting graph,
' so each expected value here traces back to that sample: three address names in order, users
' alice and bob, and track Accounting with ID 10. The round-trip test checks one field per section
' after each hop. The other two tests call single-section converters and a track MoveCollection
' directly, with EditFlag values set by hand.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV401.UnityToUnity

''' <summary>DataConvertV401: V2.0 data up to V4.01 and back down, as plug-in 037 and the newer converters call it.</summary>
Public Class V401ConvertTests

    ''' <summary>
    ''' Upgrades in a single call rather than stepping through the intermediate formats, so every
    ''' test built on it also exercises the direct V20toV401 path.
    ''' </summary>
    Friend Shared Function NewV401Data() As V401.CDeviceData
        Return V20toV401.CConvertDevice.DataDataToV401(V23ConvertTests.NewV20Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV401AndDownToV20AndV23()
        Dim v401Data As V401.CDeviceData = NewV401Data()

        ' Names are read in collection order, so this also pins that entry order is kept. Later
        ' asserts rely on it, using index 0, 1 and 2 as the e-mail, fax and box entries.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V401.Address.CAbbr In v401Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("sales@example.com", v401Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob-pw", v401Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v401Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Plug-in 037's ConvertToAllDataFormat: V4.01 to V3.4 and V3.2.2, then V3.4 on down through V4.0, V3.2, V3.1 and V3.0.
        Assert.Equal("Scans", V401toV322.CConvertDevice.DataDataToV322(v401Data).Address.AbbrCollection(2).Name)
        ' Read inside out: V4.01 goes to V3.4 first, and only that result feeds V34toV40, because
        ' each converter accepts just the type the one before it returns.
        Dim v40Data As V40.CDeviceData = V34toV40.CConvertDevice.DataDataToV40(V401toV34.CConvertDevice.DataDataToV34(v401Data))
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(V32toV31.CConvertDevice.DataDataToV31(V40toV32.CConvertDevice.DataDataToV32(v40Data)))
        ' v30Data is the branch point: the V2.0 and V2.3 results are both built from the same V3.0
        ' graph, not one from the other.
        Assert.Equal("sales@example.com", V30toV20.CConvertDevice.DataDataToV20(v30Data).Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob-pw", V30toV23.CConvertDevice.DataDataToV23(v30Data).Authentication.UserCollection(1).AuthUserSetting.Password)

        ' The plug-in's ConvertToV2DataFormat.
        Dim v20Data As V20.CDeviceData = V401toV20.CConvertDevice.DataDataToV20(v401Data)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("alice", v20Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' TrackID is held as a string, so the expected value is "10" rather than a number.
        Assert.Equal("10", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackID)

        Dim v23Data As V23.CDeviceData = V401toV23.CConvertDevice.DataDataToV23(v401Data)
        Assert.Equal("7", v23Data.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("bob", v23Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub SectionConvertersTakeV20TemplatesAndV23Files()
        ' The plug-ins' template editors convert single V2.0 entries with the section classes.
        Dim source As V20.CDeviceData = V23ConvertTests.NewV20Data()
        ' The second argument is Nothing here, and the call still returns a fully converted user;
        ' index 1 of the sample is bob.
        Dim user As V401.UserAuth.CUserInfo = V20toV401.UserAuth.CUser.ConvertItem(source.Authentication.UserCollection(1), Nothing)
        Assert.Equal("bob", user.AuthUserSetting.UserName)
        Dim abbr As V401.Address.CAbbr = V20toV401.Address.CAbbr.ConvertItem(source.Address.AbbrCollection(0), Nothing)
        Assert.Equal("sales@example.com", abbr.SendConfiguration.AddressInfo.EmailMode.ToInfo)

        ' A file saved in V2.3 format is read through V23toV401.
        Dim v23Data As V23.CDeviceData = DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(source)
        ' CreateCollection builds a new V4.01 collection from the whole V2.3 track list and keeps
        ' its order, so index 0 is still Accounting.
        Dim tracks As V401.UserAuth.CTrackInfoCollection = V23toV401.UserAuth.CTrack.CreateCollection(v23Data.Authentication.TrackCollection)
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
        Dim v401Data As V401.CDeviceData = V23toV401.CConvertDevice.DataDataToV401(v23Data)
        Assert.Equal("alice-pw", v401Data.Authentication.UserCollection(0).AuthUserSetting.Password)
    End Sub

    <Fact>
    Public Sub TracksMovedToV53FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V401.UserAuth.CTrackInfoCollection = NewV401Data().Authentication.TrackCollection
        ' Marked Modified so the source entry counts as edited. The destination below holds one
        ' Appended slot and the move starts at index 0, which is also its last index, so exactly
        ' one track is expected to move.
        source(0).EditFlag = V401.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V53.UserAuth.CTrackInfoCollection
        dest.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V401toV53.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class

Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV421.UnityToUnity

''' <summary>Part 085: V2.0 and V2.3 data up to V4.2.1, and V4.2.1 data down to V4.0, V2.3 and V2.0.</summary>
Public Class V421ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV421AndDownToOlderFormats()
        Dim v421Data As V421.CDeviceData = V20toV421.CConvertDevice.DataDataToV421(V23ConvertTests.NewV20Data())

        Assert.Equal("sales@example.com", v421Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob-pw", v421Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v421Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' Down through the V5.3 hub to V4.0, and on through V3.0 to V2.3 and V2.0.
        Dim v40Data As V40.CDeviceData = V421toV40.CConvertDevice.DataDataToV40(v421Data)
        Assert.Equal("alice", v40Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        Dim v23Data As V23.CDeviceData = V421toV23.CConvertDevice.DataDataToV23(v421Data)
        Assert.Equal("Accounting", v23Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v20Data As V20.CDeviceData = V421toV20.CConvertDevice.DataDataToV20(v421Data)
        Assert.Equal("Sales", v20Data.Address.AbbrCollection(0).Name)
        Assert.Equal("alice-pw", v20Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' A V2.3 file reaches V4.2.1 too.
        Dim fromV23 As V421.CDeviceData = V23toV421.CConvertDevice.DataDataToV421(V30ConvertTests.NewV23Data())
        Assert.Equal("bob", fromV23.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub TracksMovedToV53FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V421.UserAuth.CTrackInfoCollection = V20toV421.CConvertDevice.DataDataToV421(V23ConvertTests.NewV20Data()).Authentication.TrackCollection
        source(0).EditFlag = V421.Common.CEnumDefine.EEditFlag.Appended
        Dim dest As New V53.UserAuth.CTrackInfoCollection
        dest.Add(New V53.UserAuth.CTrackInfo With {.EditFlag = V53.Common.CEnumDefine.EEditFlag.Modified})
        Assert.Equal(1, V421toV53.UserAuth.CTrack.MoveCollection(source, dest, 0, False))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class

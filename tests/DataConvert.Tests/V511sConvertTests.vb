Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV511s.UnityToUnity

''' <summary>Part 140: V2.0, V3.4 and V4.0 data up to V5.1.1s, and V5.1.1s data down to V2.3 and V2.0.</summary>
Public Class V511sConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV511sAndDownToV23AndV20()
        Dim v511sData As V511s.CDeviceData = V20toV511s.CConvertDevice.DataDataToV511s(V23ConvertTests.NewV20Data())

        ' Projecting the names into an array makes the assertion check order and count together:
        ' exactly three address entries, in fixture order.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V511s.Address.CAbbr In v511sData.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v511sData.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v511sData.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' V2.3 and V2.0 are each produced directly from v511sData, not one from the other.
        Dim v23Data As V23.CDeviceData = V511stoV23.CConvertDevice.DataDataToV23(v511sData)
        Assert.Equal("sales@example.com", v23Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", v23Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        Dim v20Data As V20.CDeviceData = V511stoV20.CConvertDevice.DataDataToV20(v511sData)
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V34AndV40DataReachV511sThroughTheirOwnConverters()
        ' The inner call lifts the fixture to V3.4 first, so the V5.1.1s result comes from
        ' V34toV511s rather than from the direct V2.0 path.
        Dim fromV34 As V511s.CDeviceData = V34toV511s.CConvertDevice.DataDataToV511s(V20toV34.CConvertDevice.DataDataToV34(V23ConvertTests.NewV20Data()))
        Assert.Equal("Office fax", fromV34.Address.AbbrCollection(1).Name)
        Assert.Equal("alice-pw", fromV34.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", fromV34.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim fromV40 As V511s.CDeviceData = V40toV511s.CConvertDevice.DataDataToV511s(V20toV40.CConvertDevice.DataDataToV40(V23ConvertTests.NewV20Data()))
        Assert.Equal("Scans", fromV40.Address.AbbrCollection(2).Name)
        Assert.Equal("bob", fromV40.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", fromV40.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub MoveCollectionFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' One destination slot, the start on it: the first V4.0 entry fills it, the others are left.
        Dim abbrs As New V511s.Address.CAbbrCollection
        abbrs.Add(New V511s.Address.CAbbr With {.EditFlag = V511s.Common.CEnumDefine.EEditFlag.Registered})
        ' Three V4.0 entries meet one slot with start index 0. The result of 1 and the name Sales
        ' show that only the first entry was moved.
        Assert.Equal(1, V40toV511s.Address.CAbbr.MoveCollection(V20toV40.CConvertDevice.DataDataToV40(V23ConvertTests.NewV20Data()).Address.AbbrCollection, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)

        ' V3.4 users, both unchanged, onto one V4.0 Update slot.
        Dim v34Users = V20toV34.CConvertDevice.DataDataToV34(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        v34Users(0).EditFlag = V34.Common.CEnumDefine.EEditFlag.Registered
        v34Users(1).EditFlag = v34Users(0).EditFlag
        Dim users As New V40.UserAuth.CUserInfoCollection
        users.Add(New V40.UserAuth.CUserInfo With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified})
        ' Two sources against one slot again give 1, with alice, the first user, in it.
        Assert.Equal(1, V34toV40.UserAuth.CUser.MoveCollection(v34Users, users, 0))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

End Class

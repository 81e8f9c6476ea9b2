' Checks conversion of the shared sample between V3.0 and V3.1, which adds licence reference
' groups to each user. The tests cover three paths: the whole device up and back, only the address
' section going down with an Internet fax entry, and tracks moved into a prepared V3.1 collection.
' NewV30Data chains the V2.0 to V2.3 and V2.3 to V3.0 converters, so a failure may lie in an
' earlier step of that chain.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity

''' <summary>Part 082: V3.0 data up to V3.1 and back, as SdkLibV31 and the newer converters call it.</summary>
Public Class V31ConvertTests

    Friend Shared Function NewV30Data() As V30.CDeviceData
        ' The V3.0 sample is the V2.0 sample converted up twice: to V2.3, then to V3.0.
        Return DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(V30ConvertTests.NewV23Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV31AndBack()
        Dim v31Data As V31.CDeviceData = V30toV31.CConvertDevice.DataDataToV31(NewV30Data())

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V31.Address.CAbbr In v31Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("alice", v31Data.Authentication.UserCollection(0).AuthUserSetting.UserName)
        ' Licence groups are new in V3.1: a converted user gets all twenty, none enabled.
        With v31Data.Authentication.UserCollection(1).AuthUserSetting.ReferLicence.ReferGroupSetting
            ' Worked example: there are 20 groups, and the last one, at index 19, carries
            ' ReferGroupNo "20". The group numbers are one-based strings.
            Assert.Equal(20, .ReferGroupList.Count)
            Assert.Equal("20", .ReferGroupList(19).ReferGroupNo)
        End With
        Assert.Equal("Accounting", v31Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        Dim back As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)

        Assert.Equal("0123456789", back.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob-pw", back.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Appended, back.Authentication.UserCollection(0).EditFlag)
        Assert.Equal("10", back.Authentication.TrackCollection(0).TrackSetting.TrackID)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Modified, back.Authentication.TrackCollection(0).EditFlag)
        ' The 20 server slots that the V2.3 to V3.0 step created are still expected after going up
        ' to V3.1 and back.
        Assert.Equal(20, back.Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList.Count)
    End Sub

    <Fact>
    Public Sub InternetFaxEntriesStayOutOfV30()
        Dim v31Data As V31.CDeviceData = V30toV31.CConvertDevice.DataDataToV31(NewV30Data())
        ' Only the first entry's mode is changed, to Ifax. The other entries keep their sample
        ' modes.
        v31Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.SendMode = "Ifax"

        Dim back = V31toV30.Address.CAbbr.CreateCollection(v31Data.Address.AbbrCollection)

        ' Only the entries after the Ifax one are expected to remain, and they keep their order.
        Assert.Equal({"Office fax", "Scans"}, (From a As V30.Address.CAbbr In back Select a.Name).ToArray())
    End Sub

    <Fact>
    Public Sub TracksMovedFromV30FillAStartOnTheLastSlot()
        ' One destination slot, the start on it: the edited source track fills it.
        Dim source As V30.UserAuth.CTrackInfoCollection = NewV30Data().Authentication.TrackCollection
        ' The source track is flagged Modified here, and the single destination slot is also
        ' flagged Modified.
        source(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        Dim dest As New V31.UserAuth.CTrackInfoCollection
        dest.Add(New V31.UserAuth.CTrackInfo With {.EditFlag = V31.Common.CEnumDefine.EEditFlag.Modified})
        ' The start index 0 is the only destination slot, and the expected count of moved tracks
        ' is 1.
        Assert.Equal(1, V30toV31.UserAuth.CTrack.MoveCollection(source, dest, 0))
        Assert.Equal("Accounting", dest(0).TrackSetting.TrackName)
    End Sub

End Class

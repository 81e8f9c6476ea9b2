Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity

''' <summary>Part 106: V2.3 data up to V3.0 and back, and the V2.0 entries that the plug-ins and SdkLibs call.</summary>
Public Class V30ConvertTests

    Friend Shared Function NewV23Data() As V23.CDeviceData
        ' The V2.3 sample is the V2.0 sample run through the V2.0 to V2.3 converter, so its values
        ' match NewV20Data.
        Return DRADEVIO.bt.psa.v2.DataConvertV23.UnityToUnity.V20toV23.CConvertDevice.DataDataToV23(V23ConvertTests.NewV20Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV30AndBack()
        Dim v30Data As V30.CDeviceData = V23toV30.CConvertDevice.DataDataToV30(NewV23Data())

        Assert.Equal(3, v30Data.Address.AbbrCollection.Count)
        ' Index 1 is still the fax entry, so the phone number is expected to keep its position in
        ' the list.
        Assert.Equal("0123456789", v30Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob", v30Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        ' Stored authentication data is new in V3.0: a converted user holds none.
        Assert.Equal("0", v30Data.Authentication.UserCollection(0).UserAuthData.AuthDataSize)
        Assert.Equal("Accounting", v30Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The same V3.0 object is converted back to V2.3, and the asserts check that values and
        ' flags survived both directions.
        Dim back As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V23.Address.CAbbr In back.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("sales@example.com", back.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice-pw", back.Authentication.UserCollection(0).AuthUserSetting.Password)
        ' The Appended flag on the second user and the Modified flag on the track must each
        ' survive two conversions, up and then back.
        Assert.Equal(V23.Common.CEnumDefine.EEditFlag.Appended, back.Authentication.UserCollection(1).EditFlag)
        Assert.Equal(V23.Common.CEnumDefine.EEditFlag.Modified, back.Authentication.TrackCollection(0).EditFlag)
    End Sub

    <Fact>
    Public Sub V20DataReachesV30AndComesBack()
        ' One call goes straight from V2.0 to V3.0, with no V2.3 object in between.
        Dim v30Data As V30.CDeviceData = V20toV30.CConvertDevice.DataDataToV30(V23ConvertTests.NewV20Data())
        Assert.Equal("Scans", v30Data.Address.AbbrCollection(2).Name)

        Dim back As V20.CDeviceData = V30toV20.CConvertDevice.DataDataToV20(v30Data)

        Assert.Equal("7", back.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("bob-pw", back.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("10", back.Authentication.TrackCollection(0).TrackSetting.TrackID)
    End Sub

    <Fact>
    Public Sub AuthenticationServerBecomesTheDefaultOfTwentyServerSlots()
        ' Only the auth type, server type and NTLM domain are set on an otherwise new setting.
        Dim v23Auth As New V23.UserAuth.CAuthSetting
        v23Auth.AuthMode.AuthType = "Server"
        v23Auth.AuthMode.ServerSetting.ServerType = "Ntlmv2"
        v23Auth.AuthMode.ServerSetting.NtlmDomain = "OFFICE"

        ' The second argument is passed as Nothing here.
        Dim v30Auth As V30.UserAuth.CAuthSetting = V23toV30.UserAuth.CAuthSetting.ConvertItem(v23Auth, Nothing)

        With v30Auth.AuthMode.ServerSetting
            ' Worked example: a single V2.3 server becomes a list of 20 slots, and its values land
            ' in index 0. DefaultServer is "1", so the default is numbered from one while the list
            ' index is zero-based.
            Assert.Equal(20, .AuthenticationServerInfoList.Count)
            Assert.Equal("1", .DefaultServer)
            Assert.Equal("Ntlmv2", .AuthenticationServerInfoList(0).ServerType)
            Assert.Equal("OFFICE", .AuthenticationServerInfoList(0).NtlmInfo.NtlmDomain)
        End With

        ' Converting back is expected to gather the type and domain from the V3.0 slot into the
        ' single V2.3 server setting again.
        Dim back = V30toV23.UserAuth.CAuthSetting.ConvertItem(v30Auth, Nothing)

        Assert.Equal("Ntlmv2", back.AuthMode.ServerSetting.ServerType)
        Assert.Equal("OFFICE", back.AuthMode.ServerSetting.NtlmDomain)
    End Sub

    <Fact>
    Public Sub UsersMovedEitherWayFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two users to move, one free slot, the start on it: the first user fills it.
        Dim v30Users As New V30.UserAuth.CUserInfoCollection
        ' The destination has one slot, flagged Appended, and the start index 0 is that slot.
        v30Users.Add(New V30.UserAuth.CUserInfo With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Appended})
        Assert.Equal(1, V23toV30.UserAuth.CUser.MoveCollection(NewV23Data().Authentication.UserCollection, v30Users, 0))
        Assert.Equal("alice", v30Users(0).AuthUserSetting.UserName)

        Dim v23Users As New V23.UserAuth.CUserInfoCollection
        ' For the move down to V2.3, the single destination slot is flagged Modified, while the
        ' V3.0 source users keep their Appended flag.
        v23Users.Add(New V23.UserAuth.CUserInfo With {.EditFlag = V23.Common.CEnumDefine.EEditFlag.Modified})
        Dim v30Data As V30.CDeviceData = V23toV30.CConvertDevice.DataDataToV30(NewV23Data())
        ' Two source users and one slot, so again only one user is expected to move.
        Assert.Equal(1, V30toV23.UserAuth.CUser.MoveCollection(v30Data.Authentication.UserCollection, v23Users, 0))
        Assert.Equal("alice", v23Users(0).AuthUserSetting.UserName)
    End Sub

End Class

' Checks that the shared V2.0 sample reaches V3.2.2 in one step. It then follows V3.2.2 data down
' the chains that the comments name: through V4.0, V3.2, V3.1 and V3.0 to V2.3, straight to V2.0,
' and straight to V3.1 and V3.2, including the address-only Convert calls. One test moves users
' into a prepared V4.0 collection. Another removes the authentication setting to check that a
' failure inside the direct conversion to V3.0 reaches the caller as an exception.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV322.UnityToUnity

''' <summary>Part 139: V2.0 data up to V3.2.2, and V3.2.2 data down the chains that plug-in 167 and SdkLibV322 call.</summary>
Public Class V322ConvertTests

    Friend Shared Function NewV322Data() As V322.CDeviceData
        ' A single call goes from V2.0 to V3.2.2, so NewV322Data depends on no V2.3 or V3.x
        ' object.
        Return V20toV322.CConvertDevice.DataDataToV322(V23ConvertTests.NewV20Data())
    End Function

    <Fact>
    Public Sub DeviceDataGoesUpToV322AndDownThePluginChain()
        Dim v322Data As V322.CDeviceData = NewV322Data()

        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V322.Address.CAbbr In v322Data.Address.AbbrCollection Select a.Name).ToArray())
        Assert.Equal("bob-pw", v322Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        ' The Appended flag from the V2.0 sample is expected to reach V3.2.2 unchanged.
        Assert.Equal(V322.Common.CEnumDefine.EEditFlag.Appended, v322Data.Authentication.UserCollection(1).EditFlag)
        Assert.Equal("Accounting", v322Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The order of the plug-in's ConvertToAllDataFormat: V3.2.2, V4.0, V3.2, V3.1, V3.0, then V2.0 and V2.3.
        Dim v40Data As V40.CDeviceData = V322toV40.CConvertDevice.DataDataToV40(v322Data)
        Assert.Equal("sales@example.com", v40Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", v40Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        ' Each step takes the previous step's result, so a value that is lost anywhere along the
        ' way fails the asserts on the V2.3 data.
        Dim v32Data As V32.CDeviceData = V40toV32.CConvertDevice.DataDataToV32(v40Data)
        Dim v31Data As V31.CDeviceData = V32toV31.CConvertDevice.DataDataToV31(v32Data)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("0123456789", v23Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("10", v23Data.Authentication.TrackCollection(0).TrackSetting.TrackID)

        ' ConvertToV2DataFormat goes from V3.2.2 to V2.0 in one call.
        Dim v20Data As V20.CDeviceData = V322toV20.CConvertDevice.DataDataToV20(v322Data)
        Assert.Equal("7", v20Data.Address.AbbrCollection(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("2", v20Data.Authentication.UserCollection(1).AuthUserSetting.AuthNo)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub BulkCopySourceTakesV31AndV32WithTheirAddressBooks()
        Dim v322Data As V322.CDeviceData = NewV322Data()

        ' The direct V3.2.2 to V3.1 conversion is expected to keep the users in their order.
        Dim v31Data As V31.CDeviceData = V322toV31.CConvertDevice.DataDataToV31(v322Data)
        Assert.Equal("bob", v31Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        ' The address collection is converted on its own here, without a device object around it,
        ' and keeps all three entries in their order.
        Assert.Equal({"Sales", "Office fax", "Scans"}, (From a As V31.Address.CAbbr In V322toV31.Address.CAbbr.Convert(v322Data.Address.AbbrCollection) Select a.Name).ToArray())

        ' In the V3.2 address book, index 2 is still the box entry with its BoxID.
        Dim v32Book As V32.Address.CAbbrCollection = V322toV32.Address.CAbbr.Convert(v322Data.Address.AbbrCollection)
        Assert.Equal("7", v32Book(2).SendConfiguration.AddressInfo.BoxMode.BoxID)
        Assert.Equal("10", V322toV32.CConvertDevice.DataDataToV32(v322Data).Authentication.TrackCollection(0).TrackSetting.TrackID)
    End Sub

    <Fact>
    Public Sub UsersMovedToV40FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        Dim v322Users = NewV322Data().Authentication.UserCollection
        ' All V3.2.2 users are reflagged Modified, and the single V4.0 slot is flagged Modified
        ' too.
        For Each u As V322.UserAuth.CUserInfo In v322Users
            u.EditFlag = V322.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V40.UserAuth.CUserInfoCollection
        users.Add(New V40.UserAuth.CUserInfo With {.EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified})

        ' Two users and one slot, with start index 0 on that slot: the expected count is 1, and
        ' the first user fills the slot.
        Assert.Equal(1, V322toV40.UserAuth.CUser.MoveCollection(v322Users, users, 0))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub DataDataToV30PassesAFailedStepOn()
        Dim v322Data As V322.CDeviceData = NewV322Data()
        ' Setting AuthSetting to Nothing makes this sample unusable for the conversion.
        v322Data.Authentication.AuthSetting = Nothing

        ' Any exception type passes the test. The test checks only that the failure is not
        ' swallowed and that no result comes back.
        Assert.ThrowsAny(Of Exception)(Function() V322toV30.CConvertDevice.DataDataToV30(v322Data))
    End Sub

End Class

' Checks the V4.2.2 converters along the bulk-copy path. The V2.0 sample is lifted to V4.2.2 once,
' and each older format is produced straight from it, some through the whole-device converter and
' some through the address section's Convert alone. For V3.1, the device data's AbbrCollection is
' replaced with the section converter's result before the chain continues to V3.0 and V2.3.
' Further tests cover a fax entry on Line4 going to V4.0, a user MoveCollection into V4.2, and a
' failure inside DataDataToV30 reaching the caller as an exception.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataConvertV422.UnityToUnity

''' <summary>Part 144: V2.0 data up to V4.2.2, and V4.2.2 data down the formats that SdkLibV422 writes.</summary>
Public Class V422ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV422AndDownTheBulkCopyFormats()
        Dim v422Data As V422.CDeviceData = V20toV422.CConvertDevice.DataDataToV422(V23ConvertTests.NewV20Data())

        Assert.Equal("sales@example.com", v422Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob-pw", v422Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v422Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' SdkLibV422's bulk-copy source: V4.2, V4.1, V4.01, V3.4.5, V4.0, V3.4, V3.2.2, V3.2 and V3.1
        ' straight from V4.2.2 (device data and address list), then V3.1 on down to V3.0 and V2.3.
        Assert.Equal("alice", V422toV42.CConvertDevice.DataDataToV42(v422Data).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V422toV41.CConvertDevice.DataDataToV41(v422Data).Authentication.TrackCollection(0).TrackSetting.TrackName)
        ' Convert takes a whole address collection and returns the V4.01 collection, which is
        ' indexed here just like the device-level results.
        Assert.Equal("sales@example.com", V422toV401.Address.CAbbr.Convert(v422Data.Address.AbbrCollection)(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", V422toV345.CConvertDevice.DataDataToV345(v422Data).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("alice-pw", V422toV40.CConvertDevice.DataDataToV40(v422Data).Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", V422toV34.CConvertDevice.DataDataToV34(v422Data).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal("bob", V422toV322.CConvertDevice.DataDataToV322(v422Data).Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("sales@example.com", V422toV32.Address.CAbbr.Convert(v422Data.Address.AbbrCollection)(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Dim v31Data As V31.CDeviceData = V422toV31.CConvertDevice.DataDataToV31(v422Data)
        ' The V3.1 device data's address list is overwritten with the section converter's output,
        ' so V3.0 and V2.3 below are built from that list.
        v31Data.Address.AbbrCollection = V422toV31.Address.CAbbr.Convert(v422Data.Address.AbbrCollection)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("Sales", v23Data.Address.AbbrCollection(0).Name)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' The V2.0 data of the bulk copy go from V4.2.2 through V3.0 to V2.0.
        Dim direct As V20.CDeviceData = V422toV20.CConvertDevice.DataDataToV20(v422Data)
        Assert.Equal("bob", direct.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", direct.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub AnAddressOnLine4GoesToV40WithoutItsLineAlsoWithAutoOn()
        ' V4.0 takes no Line3 or Line4: such an entry's CommLine becomes "None", which also sets Line to "None".
        Dim v422Data As V422.CDeviceData = V20toV422.CConvertDevice.DataDataToV422(V23ConvertTests.NewV20Data())
        ' The fax entry at index 1 is edited in place in v422Data before the conversion.
        With v422Data.Address.AbbrCollection(1).FaxConfiguration.FaxCommonMode.CommLine
            ' Auto is switched on as well, so the case checked is a Line4 entry that is also auto.
            ' The name still arrives as Office fax, which shows the entry itself is kept.
            .IsAutoInfo = True
            .Line = "Line4"
        End With
        Dim v40Abbr = V422toV40.CConvertDevice.DataDataToV40(v422Data).Address.AbbrCollection(1)
        Assert.Equal("Office fax", v40Abbr.Name)
        Assert.Equal("None", v40Abbr.FaxConfiguration.FaxCommonMode.CommLine.Line)
    End Sub

    <Fact>
    Public Sub UsersMovedToV42FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        Dim v422Users = V20toV422.CConvertDevice.DataDataToV422(V23ConvertTests.NewV20Data()).Authentication.UserCollection
        For Each u As V422.UserAuth.CUserInfo In v422Users
            ' Every source user is marked Modified, so both users qualify for the move.
            u.EditFlag = V422.Common.CEnumDefine.EEditFlag.Modified
        Next
        Dim users As New V42.UserAuth.CUserInfoCollection
        users.Add(New V42.UserAuth.CUserInfo With {.EditFlag = V42.Common.CEnumDefine.EEditFlag.Modified})

        ' With one destination entry and start 0, the first qualifying user, alice, takes the slot
        ' and bob finds none, so the count is 1.
        Assert.Equal(1, V422toV42.UserAuth.CUser.MoveCollection(v422Users, users, 0))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub DataDataToV30PassesAFailedStepOn()
        Dim v422Data As V422.CDeviceData = V20toV422.CConvertDevice.DataDataToV422(V23ConvertTests.NewV20Data())
        ' With AuthSetting set to Nothing, the conversion is expected to throw.
        v422Data.Authentication.AuthSetting = Nothing

        ' ThrowsAny passes for any exception type, so the test does not depend on which step fails
        ' or what type it raises.
        Assert.ThrowsAny(Of Exception)(Function() V422toV30.CConvertDevice.DataDataToV30(v422Data))
    End Sub

End Class

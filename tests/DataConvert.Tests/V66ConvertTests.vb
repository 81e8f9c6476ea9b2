' Tests for the V6.6 converters. One test takes the V2.0 fixture up to V6.6 and then down to V6.5,
' V5.5, V5.3 and V3.1, and from V3.1 through the chained V3.0 and V2.3 converters, plus a direct
' conversion to V2.0. The remaining tests each isolate one rule: a V3.1 track filling a single
' Appended slot, separate file upload and download rights coming from V6.6s data, and the public
' user's copy and print limits staying its own when the values are set apart from the server's
' limits.
Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity

''' <summary>Part 153: V2.0 data up to V6.6, and SdkLibV66's bulk-copy conversions down from it.</summary>
Public Class V66ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV66AndDownTheBulkCopyVersions()
        Dim opt As New CAppOption
        Dim v66Data As V66.CDeviceData = V20toV66.CConvertDevice.DataDatatoV66(V23ConvertTests.NewV20Data(), opt, False)
        Assert.Equal("Sales", v66Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v66Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v66Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' The V6.5 result is checked for the first entry's email destination and the first user
        ' name, showing that addresses and users both survive the one-step down conversion.
        Dim v65Data As V65.CDeviceData = V66toV65.CConvertDevice.DataDatatoV65(v66Data, opt, False)
        Assert.Equal("sales@example.com", v65Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("alice", v65Data.Authentication.UserCollection(0).AuthUserSetting.UserName)

        Dim v55Data As V55.CDeviceData = V66toV55.CConvertDevice.DataDataToV55(v66Data, opt, False)
        Assert.Equal("Accounting", v55Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v53Data As V53.CDeviceData = V66toV53.CConvertDevice.DataDataToV53(v66Data, opt, False)
        Assert.Equal("bob", v53Data.Authentication.UserCollection(1).AuthUserSetting.UserName)

        Dim v31Data As V31.CDeviceData = V66toV31.CConvertDevice.DataDataToV31(v66Data, opt)
        ' As in the bulk-copy path, the V3.1 address list comes from CAbbr.Convert and is assigned
        ' over the list returned by DataDataToV31. The check that follows reads the second entry,
        ' Office fax.
        v31Data.Address.AbbrCollection = V66toV31.Address.CAbbr.Convert(v66Data.Address.AbbrCollection)
        Assert.Equal("Office fax", v31Data.Address.AbbrCollection(1).Name)
        Dim v30Data As V30.CDeviceData = V31toV30.CConvertDevice.DataDataToV30(v31Data)
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        Dim v20Data As V20.CDeviceData = V66toV20.CConvertDevice.DataDataToV20(v66Data, opt)
        ' The second address entry's fax number is expected to come through the direct conversion
        ' to V2.0 unchanged.
        Assert.Equal("0123456789", v20Data.Address.AbbrCollection(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.Equal("bob-pw", v20Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub V31TracksMovedToV66FillAStartOnTheLastSlot()
        ' The V3.1 tracks come from the V3.1 converter package, which converts the V3.0 fixture.
        ' The first track is then marked Registered so that it qualifies for the move.
        Dim v31Tracks = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data()).Authentication.TrackCollection
        v31Tracks(0).EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered
        Dim tracks As New V66.UserAuth.CTrackInfoCollection
        tracks.Add(New V66.UserAuth.CTrackInfo With {.EditFlag = V66.Common.CEnumDefine.EEditFlag.Appended})

        Assert.Equal(1, V31toV66.UserAuth.CTrack.MoveCollection(v31Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub TracksKeepTheirOwnFileUploadAndDownloadRightsFromV66s()
        ' Upload off and download on: each right lands on its own V6.6 flag.
        Dim opt As New CAppOption
        ' V6.6s data is reached by converting the fixture up to V7.4 and then down to V6.6s with
        ' the V7.4 converters.
        Dim v74Data = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V20toV74.CConvertDevice.DataDatatoV74(V23ConvertTests.NewV20Data(), opt, False)
        Dim v66sData = DRADEVIO.bt.psa.v4.DataConvertV74.UnityToUnity.V74toV66s.CConvertDevice.DataDatatoV66s(v74Data, opt, False)
        ' Upload and download get opposite values, so the test fails if one right is written from
        ' the other or both come from a single source flag.
        v66sData.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileUpload = False
        v66sData.Authentication.TrackCollection(0).TrackSetting.FunctionLimit.IsEnableFileDownload = True

        Dim limit = V66stoV66.CConvertDevice.DataDatatoV66(v66sData, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit
        Assert.False(limit.IsEnableFileUpload)
        Assert.True(limit.IsEnableFileDownload)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnLimitsDownFromV66()
        Dim opt As New CAppOption
        Dim v66Data As V66.CDeviceData = V20toV66.CConvertDevice.DataDatatoV66(V23ConvertTests.NewV20Data(), opt, False)
        With v66Data.Authentication.AuthSetting
            ' The server limit allows copying while the public user's limit forbids it. Because
            ' the values differ, the V6.5 check shows which one the public user's EnableCopy came
            ' from.
            .AuthMode.ServerSetting.FunctionLimit.EnableCopy = "All"
            .PublicUserSetting.FunctionLimit.EnableCopy = "Off"
            .PublicUserSetting.FunctionLimit.EnablePrint2 = "BlackOnly"
            .PublicUserSetting.FunctionLimit.EnablePrintSend2 = "Off"
            .PublicUserSetting.FunctionLimit.EnableCopy2 = "Off"
        End With

        Dim v65Data As V65.CDeviceData = V66toV65.CConvertDevice.DataDatatoV65(v66Data, opt, False)
        Assert.Equal("Off", v65Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
        ' For V4.2.1, black-only printing with print-and-send and copying off should give
        ' black-and-white printing without colour.
        Dim v421Data As V421.CDeviceData = V66toV421.CConvertDevice.DataDataToV421(v66Data, opt)
        Assert.False(v421Data.Authentication.AuthSetting.PublicUserSetting.ColorPrint.IsPrint)
        Assert.True(v421Data.Authentication.AuthSetting.PublicUserSetting.BwPrint.IsPrint)
    End Sub

End Class

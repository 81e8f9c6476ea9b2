Imports V20 = DRADEVIO.bt.psa.v2.DataObject.Device
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports V32 = DRADEVIO.bt.psa.v3.DataObjectV32.Device
Imports V322 = DRADEVIO.bt.psa.v4.DataObjectV322.Device
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V345 = DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V401 = DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports V41 = DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports V42 = DRADEVIO.bt.psa.v4.DataObjectV42.Device
Imports V422 = DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports V50 = DRADEVIO.bt.psa.v4.DataObjectV50.Device
Imports V511s = DRADEVIO.bt.psa.v4.DataObjectV511s.Device
Imports V512s = DRADEVIO.bt.psa.v4.DataObjectV512s.Device
Imports V515s = DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports V421 = DRADEVIO.bt.psa.v4.DataObjectV421.Device
Imports V51 = DRADEVIO.bt.psa.v4.DataObjectV51.Device
Imports V521 = DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports V52 = DRADEVIO.bt.psa.v4.DataObjectV52.Device
Imports V53 = DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports V54 = DRADEVIO.bt.psa.v4.DataObjectV54.Device
Imports V55 = DRADEVIO.bt.psa.v4.DataObjectV55.Device
Imports V60 = DRADEVIO.bt.psa.v4.DataObjectV60.Device
Imports V611 = DRADEVIO.bt.psa.v4.DataObjectV611.Device
Imports V61 = DRADEVIO.bt.psa.v4.DataObjectV61.Device
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports V63 = DRADEVIO.bt.psa.v4.DataObjectV63.Device
Imports V64 = DRADEVIO.bt.psa.v4.DataObjectV64.Device
Imports V65 = DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports V66s = DRADEVIO.bt.psa.v4.DataObjectV66s.Device
Imports V66 = DRADEVIO.bt.psa.v4.DataObjectV66.Device
Imports V67 = DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports V612 = DRADEVIO.bt.psa.v4.DataObjectV612.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV612.UnityToUnity

''' <summary>Part 011: V2.0 data up to V6.1.2, and V6.1.2 data down the part's own older formats.</summary>
Public Class V612ConvertTests

    <Fact>
    Public Sub DeviceDataGoesUpToV612AndDownTheOlderFormats()
        Dim opt As New CAppOption
        ' Sales, bob-pw and Accounting are the V2.0 fixture's values, checked once at V6.1.2
        ' before any down-step.
        Dim v612Data As V612.CDeviceData = V20toV612.CConvertDevice.DataDatatoV612(V23ConvertTests.NewV20Data(), opt, False)

        Assert.Equal("Sales", v612Data.Address.AbbrCollection(0).Name)
        Assert.Equal("bob-pw", v612Data.Authentication.UserCollection(1).AuthUserSetting.Password)
        Assert.Equal("Accounting", v612Data.Authentication.TrackCollection(0).TrackSetting.TrackName)

        ' V4.22 and V3.4 are each reached directly from the same v612Data.
        Assert.Equal("alice", V612toV422.CConvertDevice.DataDataToV422(v612Data, opt).Authentication.UserCollection(0).AuthUserSetting.UserName)
        Assert.Equal("Accounting", V612toV34.CConvertDevice.DataDataToV34(v612Data, opt).Authentication.TrackCollection(0).TrackSetting.TrackName)
        Dim v30Data As V30.CDeviceData = V612toV30.CConvertDevice.DataDataToV30(v612Data, opt)
        ' V2.3 is reached through V3.0 with the option-less V3.0-to-V2.3 converter.
        Dim v23Data As V23.CDeviceData = V30toV23.CConvertDevice.DataDataToV23(v30Data)
        Assert.Equal("alice-pw", v23Data.Authentication.UserCollection(0).AuthUserSetting.Password)

        ' V2.0 is reached directly and checked on an address, a user and a track.
        Dim v20Data As V20.CDeviceData = V612toV20.CConvertDevice.DataDataToV20(v612Data, opt)
        Assert.Equal("sales@example.com", v20Data.Address.AbbrCollection(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("bob", v20Data.Authentication.UserCollection(1).AuthUserSetting.UserName)
        Assert.Equal("Accounting", v20Data.Authentication.TrackCollection(0).TrackSetting.TrackName)
    End Sub

    <Fact>
    Public Sub PublicUserKeepsItsOwnFunctionLimitsUpFromV61V64AndV67()
        Dim opt As New CAppOption
        ' Each source version is built by its own V2.0 up-converter, named by full namespace
        ' because only the V6.1.2 converters are imported.
        Dim v61Data = DRADEVIO.bt.psa.v4.DataConvertV61.UnityToUnity.V20toV61.CConvertDevice.DataDatatoV61(V23ConvertTests.NewV20Data(), opt, False)
        ' Server-level copy On against public-user Off: the two values differ, so the V6.1.2
        ' result shows which one the converter carried.
        v61Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v61Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"
        Assert.Equal("Off", V61toV612.CConvertDevice.DataDatatoV612(v61Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        Dim v64Data = DRADEVIO.bt.psa.v4.DataConvertV64.UnityToUnity.V20toV64.CConvertDevice.DataDatatoV64(V23ConvertTests.NewV20Data(), opt, False)
        v64Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v64Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"
        Assert.Equal("Off", V64toV612.CConvertDevice.DataDatatoV612(v64Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)

        ' The V6.4 case above and the V6.7 case here repeat the same setup, so each up-converter
        ' is checked separately.
        Dim v67Data = DRADEVIO.bt.psa.v4.DataConvertV67.UnityToUnity.V20toV67.CConvertDevice.DataDatatoV67(V23ConvertTests.NewV20Data(), opt, False)
        v67Data.Authentication.AuthSetting.AuthMode.ServerSetting.FunctionLimit.EnableCopy = "On"
        v67Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy = "Off"
        Assert.Equal("Off", V67toV612.CConvertDevice.DataDatatoV612(v67Data, opt, False).Authentication.AuthSetting.PublicUserSetting.FunctionLimit.EnableCopy)
    End Sub

    <Fact>
    Public Sub TracksKeepTheirOwnFileUploadAndDownloadRightsUpToV612()
        ' Upload off and download on: each right lands on its own V6.1.2 flag.
        Dim opt As New CAppOption
        ' Five source versions are built from the same fixture, each by its own up-converter, so
        ' their first tracks start alike.
        Dim v60Data = DRADEVIO.bt.psa.v4.DataConvertV60.UnityToUnity.V20toV60.CConvertDevice.DataDatatoV60(V23ConvertTests.NewV20Data(), opt, False)
        Dim v611Data = DRADEVIO.bt.psa.v4.DataConvertV611.UnityToUnity.V20toV611.CConvertDevice.DataDatatoV611(V23ConvertTests.NewV20Data(), opt, False)
        Dim v63Data = DRADEVIO.bt.psa.v4.DataConvertV63.UnityToUnity.V20toV63.CConvertDevice.DataDatatoV63(V23ConvertTests.NewV20Data(), opt, False)
        Dim v65Data = DRADEVIO.bt.psa.v4.DataConvertV65.UnityToUnity.V20toV65.CConvertDevice.DataDatatoV65(V23ConvertTests.NewV20Data(), opt, False)
        Dim v66Data = DRADEVIO.bt.psa.v4.DataConvertV66.UnityToUnity.V20toV66.CConvertDevice.DataDatatoV66(V23ConvertTests.NewV20Data(), opt, False)
        ' The limits are of five different types, so the array is Object and the two flags are set
        ' through late binding, which needs Option Strict Off.
        For Each limit As Object In {v60Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit, v611Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                                     v63Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit, v65Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                                     v66Data.Authentication.TrackCollection(0).TrackSetting.FunctionLimit}
            ' Upload False with download True sets the two flags unlike each other, so a result
            ' with both flags equal cannot pass the checks below.
            limit.IsEnableFileUpload = False
            limit.IsEnableFileDownload = True
        Next

        ' Here every result is the V6.1.2 CFunctionLimit type, so the checks are early-bound.
        For Each limit As V612.UserAuth.Parameter.CFunctionLimit In {
                V60toV612.CConvertDevice.DataDatatoV612(v60Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V611toV612.CConvertDevice.DataDatatoV612(v611Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V63toV612.CConvertDevice.DataDatatoV612(v63Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V65toV612.CConvertDevice.DataDatatoV612(v65Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit,
                V66toV612.CConvertDevice.DataDatatoV612(v66Data, opt, False).Authentication.TrackCollection(0).TrackSetting.FunctionLimit}
            Assert.False(limit.IsEnableFileUpload)
            Assert.True(limit.IsEnableFileDownload)
        Next
    End Sub

    <Fact>
    Public Sub AProgramKeyGoesDownToV422WithItsName()
        Dim opt As New CAppOption
        Dim v612Data As V612.CDeviceData = V20toV612.CConvertDevice.DataDatatoV612(V23ConvertTests.NewV20Data(), opt, False)
        ' Replacing the collection leaves key 001 as its only entry, so index 0 in the V4.22
        ' result must be that key.
        v612Data.Address.ProgramKeyCollection = New V612.Address.CProgramKeyCollection
        v612Data.Address.ProgramKeyCollection.Add(New V612.Address.CProgramKey With {.KeyNo = "001", .Name = "Scan to me"})
        Assert.Equal("Scan to me", V612toV422.CConvertDevice.DataDataToV422(v612Data, opt).Address.ProgramKeyCollection(0).Name)
    End Sub

    <Fact>
    Public Sub BlackOnlyPublicUserPrintsNoColourDownToV322AndV422()
        Dim opt As New CAppOption
        Dim v612Data As V612.CDeviceData = V20toV612.CConvertDevice.DataDatatoV612(V23ConvertTests.NewV20Data(), opt, False)
        ' Only EnablePrint2, EnablePrintSend2 and EnableCopy2 are set; every other public-user
        ' limit keeps the fixture's value.
        With v612Data.Authentication.AuthSetting.PublicUserSetting.FunctionLimit
            .EnablePrint2 = "BlackOnly"
            .EnablePrintSend2 = "Off"
            .EnableCopy2 = "Off"
        End With

        ' The same v612Data goes down to V3.22 and to V4.22 separately.
        Dim v322User = V612toV322.CConvertDevice.DataDataToV322(v612Data, opt).Authentication.AuthSetting.PublicUserSetting
        Dim v422User = V612toV422.CConvertDevice.DataDataToV422(v612Data, opt).Authentication.AuthSetting.PublicUserSetting
        ' Or and And evaluate both sides, so one assertion covers both formats but does not say
        ' which one failed.
        Assert.False(v322User.ColorPrint.IsPrint Or v422User.ColorPrint.IsPrint)
        Assert.True(v322User.BwPrint.IsPrint And v422User.BwPrint.IsPrint)
    End Sub

    <Fact>
    Public Sub TracksAndUsersMovedUpFillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Two tracks to move, one free slot, the start on it: the first track fills it.
        Dim v30Tracks = V31ConvertTests.NewV30Data().Authentication.TrackCollection
        v30Tracks(0).EditFlag = V30.Common.CEnumDefine.EEditFlag.Modified
        ' The second track is a new empty object with the same flag, so Accounting in the slot
        ' shows that the first track, not the second, was taken.
        v30Tracks.Add(New V30.UserAuth.CTrackInfo With {.EditFlag = v30Tracks(0).EditFlag})
        Dim tracks As New V612.UserAuth.CTrackInfoCollection
        tracks.Add(New V612.UserAuth.CTrackInfo With {.EditFlag = V612.Common.CEnumDefine.EEditFlag.Modified})
        ' The slot is Modified and start 0 points at it; the expected return is 1.
        Assert.Equal(1, V30toV612.UserAuth.CTrack.MoveCollection(v30Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)

        ' The V3.1 users come from the V3.0 fixture through V3.1's own converter, named by full
        ' namespace.
        Dim v31Users = DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity.V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data()).Authentication.UserCollection
        For Each u As V31.UserAuth.CUserInfo In v31Users
            u.EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim users As New V612.UserAuth.CUserInfoCollection
        users.Add(New V612.UserAuth.CUserInfo With {.EditFlag = V612.Common.CEnumDefine.EEditFlag.Modified})
        ' All users are Registered and the slot Modified; alice is the first fixture user.
        Assert.Equal(1, V31toV612.UserAuth.CUser.MoveCollection(v31Users, users, 0, New CAppOption))
        Assert.Equal("alice", users(0).AuthUserSetting.UserName)
    End Sub

    ''' <summary>Two sendable e-mail entries, Sales then Support, with the given edit flag.</summary>
    Private Shared Function TwoEntries(Of TList As New, TAbbr As New)(flag As Object) As TList
        ' TList and TAbbr carry only the New constraint, so both objects are used as Object
        ' through late binding; each must expose Add, Name, EditFlag and
        ' SendConfiguration.AddressInfo.SendMode, or a MissingMemberException is thrown at run
        ' time.
        Dim list As Object = New TList
        For Each name In {"Sales", "Support"}
            Dim abbr As Object = New TAbbr
            abbr.Name = name
            ' The flag arrives boxed and is assigned late-bound, so callers pass the EEditFlag of
            ' the same version as TAbbr.
            abbr.EditFlag = flag
            abbr.SendConfiguration.AddressInfo.SendMode = "Email"
            ' Sales is added first, so it is the entry a one-slot move is expected to keep.
            list.Add(abbr)
        Next
        Return list
    End Function

    ''' <summary>One V6.1.2 slot with the given flag, the start on it: the first entry fills it, the second is left.</summary>
    Private Shared Sub AssertMoveFillsTheOneSlot(flag As V612.Common.CEnumDefine.EEditFlag, move As Func(Of V612.Address.CAbbrCollection, Integer))
        Dim slots As New V612.Address.CAbbrCollection
        slots.Add(New V612.Address.CAbbr With {.EditFlag = flag})
        ' The lambda runs the move against the one slot at index 0 and returns its result, which
        ' is expected to be 1.
        Assert.Equal(1, move(slots))
        Assert.Equal("Sales", slots(0).Name)
    End Sub

    <Fact>
    Public Sub AddressesMovedUpToV612FillAStartOnTheLastSlotAndStopWhenTheSlotsRunOut()
        ' Most cases pair a Modified slot with Modified source entries; the exceptions are noted
        ' on their own lines.
        Dim modified = V612.Common.CEnumDefine.EEditFlag.Modified
        ' V3.0 and V3.1 get an Appended slot rather than a Modified one.
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Appended, Function(s) V30toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V30.Address.CAbbrCollection, V30.Address.CAbbr)(V30.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Appended, Function(s) V31toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V31.Address.CAbbrCollection, V31.Address.CAbbr)(V31.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V322toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V322.Address.CAbbrCollection, V322.Address.CAbbr)(V322.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V32toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V32.Address.CAbbrCollection, V32.Address.CAbbr)(V32.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V345toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V345.Address.CAbbrCollection, V345.Address.CAbbr)(V345.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V34toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V34.Address.CAbbrCollection, V34.Address.CAbbr)(V34.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V401toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V401.Address.CAbbrCollection, V401.Address.CAbbr)(V401.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V40toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V40.Address.CAbbrCollection, V40.Address.CAbbr)(V40.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V41toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V41.Address.CAbbrCollection, V41.Address.CAbbr)(V41.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V422toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V422.Address.CAbbrCollection, V422.Address.CAbbr)(V422.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V42toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V42.Address.CAbbrCollection, V42.Address.CAbbr)(V42.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V50toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V50.Address.CAbbrCollection, V50.Address.CAbbr)(V50.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V511stoV612.Address.CAbbr.MoveCollection(TwoEntries(Of V511s.Address.CAbbrCollection, V511s.Address.CAbbr)(V511s.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        ' V5.12s, V5.15s and V5.21 entries are Registered instead of Modified, still with a
        ' Modified slot.
        AssertMoveFillsTheOneSlot(modified, Function(s) V512stoV612.Address.CAbbr.MoveCollection(TwoEntries(Of V512s.Address.CAbbrCollection, V512s.Address.CAbbr)(V512s.Common.CEnumDefine.EEditFlag.Registered), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V515stoV612.Address.CAbbr.MoveCollection(TwoEntries(Of V515s.Address.CAbbrCollection, V515s.Address.CAbbr)(V515s.Common.CEnumDefine.EEditFlag.Registered), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V421toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V421.Address.CAbbrCollection, V421.Address.CAbbr)(V421.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V51toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V51.Address.CAbbrCollection, V51.Address.CAbbr)(V51.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V521toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V521.Address.CAbbrCollection, V521.Address.CAbbr)(V521.Common.CEnumDefine.EEditFlag.Registered), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V52toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V52.Address.CAbbrCollection, V52.Address.CAbbr)(V52.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V53toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V53.Address.CAbbrCollection, V53.Address.CAbbr)(V53.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V54toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V54.Address.CAbbrCollection, V54.Address.CAbbr)(V54.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V55toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V55.Address.CAbbrCollection, V55.Address.CAbbr)(V55.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V60toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V60.Address.CAbbrCollection, V60.Address.CAbbr)(V60.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        ' From V6.11 both the slot and the entries are Registered.
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Registered, Function(s) V611toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V611.Address.CAbbrCollection, V611.Address.CAbbr)(V611.Common.CEnumDefine.EEditFlag.Registered), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V61toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V61.Address.CAbbrCollection, V61.Address.CAbbr)(V61.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        ' V6.2 and V6.5 entries are Appended, with a Registered slot.
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Registered, Function(s) V62toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V62.Address.CAbbrCollection, V62.Address.CAbbr)(V62.Common.CEnumDefine.EEditFlag.Appended), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V63toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V63.Address.CAbbrCollection, V63.Address.CAbbr)(V63.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V64toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V64.Address.CAbbrCollection, V64.Address.CAbbr)(V64.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Registered, Function(s) V65toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V65.Address.CAbbrCollection, V65.Address.CAbbr)(V65.Common.CEnumDefine.EEditFlag.Appended), s, 0))
        ' V6.6s pairs Modified entries with an Appended slot, while plain V6.6 below uses Modified
        ' for both.
        AssertMoveFillsTheOneSlot(V612.Common.CEnumDefine.EEditFlag.Appended, Function(s) V66stoV612.Address.CAbbr.MoveCollection(TwoEntries(Of V66s.Address.CAbbrCollection, V66s.Address.CAbbr)(V66s.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V66toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V66.Address.CAbbrCollection, V66.Address.CAbbr)(V66.Common.CEnumDefine.EEditFlag.Modified), s, 0))
        AssertMoveFillsTheOneSlot(modified, Function(s) V67toV612.Address.CAbbr.MoveCollection(TwoEntries(Of V67.Address.CAbbrCollection, V67.Address.CAbbr)(V67.Common.CEnumDefine.EEditFlag.Modified), s, 0))
    End Sub

    <Fact>
    Public Sub ReflectionTransferCopiesValueTypes()
        ' Only the Boolean member is checked, so the Name set here plays no part in the assertion.
        Dim abbr As New V515s.Address.CAbbr With {.Name = "Sales", .IsLinkedToTsi = True}
        ' Convert is called on a single entry here, not on a collection as in the other
        ' conversions.
        Assert.True(V515stoV612.Address.CAbbr.Convert(abbr).IsLinkedToTsi)
    End Sub

End Class

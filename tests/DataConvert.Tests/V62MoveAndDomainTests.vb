' Covers two V6.2 converter cases. An Active Directory domain with an empty Entry must still
' arrive in the V5.3 server list but unregistered. A track move must stop once the destination's
' only slot is filled.
Imports V34 = DRADEVIO.bt.psa.v4.DataObjectV34.Device
Imports V40 = DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports V62 = DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.AppOption
Imports DRADEVIO.bt.psa.v4.DataConvertV62.UnityToUnity

''' <summary>Part 080: an empty domain Entry and a move onto the last slot.</summary>
Public Class V62MoveAndDomainTests

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregisteredFromV34()
        Dim v34Data As V34.CDeviceData = V34ConvertTests.NewV34Data()
        v34Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v34Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        Dim domain As New V34.UserAuth.Parameter.CActiveDirectoryDomainInfo
        ' A domain with Index "2" is expected at servers(1), so the index counts from 1 while the
        ' list counts from 0.
        domain.Index = "2"
        ' The empty Entry is what the test expects to turn into IsEntryInfo False, while the
        ' domain name is still copied over as ServerName.
        domain.Entry = ""
        domain.ActiveDirectoryDomain = "branch.example"
        server.ActiveDirectoryDomainInfoList.Add(domain)

        Dim servers = V34toV53.CConvertDevice.DataDatatoV53(v34Data, New CAppOption).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        Assert.Equal("branch.example", servers(1).ServerName)
        Assert.False(servers(1).IsEntryInfo)
    End Sub

    <Fact>
    Public Sub TrackMoveFillsAStartOnTheLastSlotAndStopsWhenTheSlotsRunOut()
        ' Two V4.0 tracks, both unchanged, onto a V6.2 list whose one slot is also its last entry.
        Dim v40Tracks As V40.UserAuth.CTrackInfoCollection = V40ConvertTests.NewV40Data().Authentication.TrackCollection
        v40Tracks(0).EditFlag = V40.Common.CEnumDefine.EEditFlag.Modified
        ' Re-adding the Modified first track makes two unchanged entries compete for the single
        ' Appended slot. The expected return of 1 shows that the second one is dropped.
        v40Tracks.Add(v40Tracks(0))
        Dim tracks As New V62.UserAuth.CTrackInfoCollection
        tracks.Add(New V62.UserAuth.CTrackInfo With {.EditFlag = V62.Common.CEnumDefine.EEditFlag.Appended})

        Assert.Equal(1, V40toV62.UserAuth.CTrack.MoveCollection(v40Tracks, tracks, 0))
        Assert.Equal("Accounting", tracks(0).TrackSetting.TrackName)
    End Sub

End Class

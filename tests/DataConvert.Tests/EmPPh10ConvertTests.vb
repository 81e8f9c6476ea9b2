' Converts device data between the V3.0 and EmPPh10 object models in both directions. The first
' test lifts the shared V2.3 sample to V3.0, converts it to EmPPh10, and converts that back to
' V3.0 and to V2.3. It checks user names, passwords, track names and per-record edit flags on each
' side. The second test checks how the V3.0 AuthType and TrackType strings decide whether users,
' tracks or both are managed on the EmPPh10 side. It also checks which authentication type the
' EmPPh10 track mode gets, and where a track name goes under password-only tracking.
Imports V23 = DRADEVIO.bt.psa.v2.DataObjectV23.Device
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports EmP = DRADEVIO.bt.psa.v3.DataObjectEmPPh10.Device
Imports DRADEVIO.bt.psa.v3.DataConvertEmPPh10

''' <summary>Part 084: V3.0 users and tracks to EmPPh10 and back, and the authentication mode between them.</summary>
Public Class EmPPh10ConvertTests

    <Fact>
    Public Sub UsersAndTracksGoToEmPPh10AndBack()
        ' The sample comes from V30ConvertTests; the indexes below assume its user and track
        ' order.
        Dim v30Data As V30.CDeviceData = DRADEVIO.bt.psa.v3.DataConvertV30.UnityToUnity.V23toV30.CConvertDevice.DataDataToV30(V30ConvertTests.NewV23Data())

        Dim empData As EmP.CDeviceData = UnityToEmP.V30toEmPPh10.CConvertDevice.DataDataToEmPPh10(v30Data)

        Assert.Equal("bob", empData.Authentication.UserCollection(1).Name)
        Assert.Equal("bob-pw", empData.Authentication.UserCollection(1).Password)
        Assert.Equal("Accounting", empData.Authentication.TrackCollection(0).Name)
        ' Edit flags are carried per record: the second user is Appended while the first track is
        ' Modified.
        Assert.Equal(EmP.Common.CEnumDefine.EEditFlag.Appended, empData.Authentication.UserCollection(1).EditFlag)
        Assert.Equal(EmP.Common.CEnumDefine.EEditFlag.Modified, empData.Authentication.TrackCollection(0).EditFlag)

        Dim back As V30.CDeviceData = EmPToUnity.EmPPh10toV30.CConvertDevice.DataDataToV30(empData)

        Assert.Equal("alice-pw", back.Authentication.UserCollection(0).AuthUserSetting.Password)
        Assert.Equal("Accounting", back.Authentication.TrackCollection(0).TrackSetting.TrackName)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Appended, back.Authentication.UserCollection(1).EditFlag)
        Assert.Equal(V30.Common.CEnumDefine.EEditFlag.Modified, back.Authentication.TrackCollection(0).EditFlag)

        ' The same EmPPh10 data also converts straight down to V2.3, without passing through V3.0.
        Dim v23Back As V23.CDeviceData = EmPToUnity.EmPPh10toV23.CConvertDevice.DataDataToV23(empData)
        Assert.Equal("bob", v23Back.Authentication.UserCollection(1).AuthUserSetting.UserName)
    End Sub

    <Fact>
    Public Sub AuthenticationModeDecidesWhatIsManagedAndWhereTheTrackNameGoes()
        ' Builds a fresh V3.0 setting with only the two mode strings set, and converts it alone
        ' with Nothing as the second argument.
        Dim convert = Function(authType As String, trackType As String)
                          Dim v30Auth As New V30.UserAuth.CAuthSetting
                          v30Auth.AuthMode.AuthType = authType
                          v30Auth.TrackMode.TrackType = trackType
                          Return UnityToEmP.V30toEmPPh10.UserAuth.CAuthSetting.ConvertItem(v30Auth, Nothing)
                      End Function

        ' AuthType Device turns user management on and TrackType AccountPassword turns track
        ' management on; "None" on either side turns that part off.
        Dim both As EmP.UserAuth.CAuthSetting = convert("Device", "AccountPassword")
        Assert.True(both.UserMode.IsDoUserSetting)
        Assert.True(both.TrackMode.IsDoTrackSetting)
        Dim usersOnly As EmP.UserAuth.CAuthSetting = convert("Device", "None")
        Assert.True(usersOnly.UserMode.IsDoUserSetting)
        Assert.False(usersOnly.TrackMode.IsDoTrackSetting)
        ' With user authentication off, the track mode's AuthType comes from TrackType:
        ' AccountPassword gives "Name&Pass" and Password gives "Pass".
        Dim tracksOnly As EmP.UserAuth.CAuthSetting = convert("None", "AccountPassword")
        Assert.False(tracksOnly.UserMode.IsDoUserSetting)
        Assert.Equal("Name&Pass", tracksOnly.TrackMode.AuthType)
        Dim passwordOnly As EmP.UserAuth.CAuthSetting = convert("None", "Password")
        Assert.Equal("Pass", passwordOnly.TrackMode.AuthType)

        ' Under password-only tracking the EmPPh10 name is the V3.0 track information.
        Dim empData As New EmP.CDeviceData
        ' The password-only setting converted above now governs how the track converts back.
        empData.Authentication.AuthSetting = passwordOnly
        Dim track As New EmP.UserAuth.CTrackInfo
        track.Name = "4711"
        empData.Authentication.TrackCollection.Add(track)
        Dim v30Track As V30.UserAuth.CTrackInfo = EmPToUnity.EmPPh10toV30.CConvertDevice.DataDataToV30(empData).Authentication.TrackCollection(0)
        ' The EmPPh10 name "4711" lands in TrackInfo, and TrackName is left as an empty string.
        Assert.Equal("4711", v30Track.TrackSetting.TrackInfo)
        Assert.Equal("", v30Track.TrackSetting.TrackName)
    End Sub

End Class

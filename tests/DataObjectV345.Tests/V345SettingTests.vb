' Checks that a track's tab-separated package record lines up column for column with the package
' header, and that an empty user list reports no password.
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth

''' <summary>V345 device data: a track's package-data record and the SNMP user password check.</summary>
Public Class V345SettingTests

    <Fact>
    Public Sub TrackPackageRecordMatchesHeaderColumns()
        Dim track As New CTrackInfo
        With track.TrackSetting
            .TrackID = "7"
            .TrackName = "Sales"
            .ColorSend.Send = "True"
        End With

        Dim header = CTrackInfo.GetPackageHeader().Split(ControlChars.Tab)
        Dim record = track.GetPackageDataRecord().Split(ControlChars.Tab)

        Assert.Equal(header.Length, record.Length)
        ' Array.IndexOf finds the column by header name; a missing name gives -1 and the index
        ' then throws, so a renamed column fails the test.
        Assert.Equal("7", record(Array.IndexOf(header, "TrackNo")))
        Assert.Equal("True", record(Array.IndexOf(header, "ColorSend")))
    End Sub

    <Fact>
    Public Sub EmptyUserListHasNoPassword()
        Assert.False(New CUserList().IsSetPassword())
    End Sub
End Class

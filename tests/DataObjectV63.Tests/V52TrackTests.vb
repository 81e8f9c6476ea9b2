' Checks that a V52 track's tab-separated package record has one field per header column, and that
' the track number, the total-print limit and its on flag land under their named columns.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.UserAuth

''' <summary>V52 device data: a track's package-data record, as the track writer sends it.</summary>
Public Class V52TrackTests

    <Fact>
    Public Sub PackageRecordMatchesHeaderColumns()
        Dim track As New CTrackInfo
        With track.TrackSetting
            .TrackID = "7"
            .TrackName = "Sales"
            .TotalPrint.IsLimitOn = True
            .TotalPrint.Limit = "500"
        End With

        Dim header = CTrackInfo.GetPackageHeader().Split(ControlChars.Tab)
        Dim record = track.GetPackageDataRecord().Split(ControlChars.Tab)

        Assert.Equal(header.Length, record.Length)
        Assert.Equal("7", record(Array.IndexOf(header, "TrackNo")))
        Assert.Equal("500", record(Array.IndexOf(header, "TotalPrintLimit")))
        ' The on flag is written in its .NET Boolean text form, "True".
        Assert.Equal("True", record(Array.IndexOf(header, "TotalPrintLimitOn")))
    End Sub
End Class

' Checks that a V52 box's tab-separated package record lines up column for column with its header,
' and that operation-level equality covers the address-lock value.
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV52.Device.Box

''' <summary>V52 device data: a box's package-data record and the operation-level comparison.</summary>
Public Class V52SettingTests

    <Fact>
    Public Sub BoxPackageRecordMatchesHeaderColumns()
        Dim box As New CBoxInfo
        box.BoxID = "12"
        box.Name = "Scans"
        box.SearchKey = "Abc"

        ' Columns are found by their header name, so the test holds whatever order the header
        ' uses, as long as header and record have the same count.
        Dim header = CBoxInfo.GetPackageHeader().Split(ControlChars.Tab)
        Dim record = box.GetPackageDataRecord().Split(ControlChars.Tab)

        Assert.Equal(header.Length, record.Length)
        Assert.Equal("12", record(Array.IndexOf(header, "BoxInfoBoxID")))
        Assert.Equal("Abc", record(Array.IndexOf(header, "BoxInfoSearchKey")))
    End Sub

    <Fact>
    Public Sub OperationLevelComparesAddressLockModes()
        Dim level As New COperationLevel
        level.AddressLock = COperationLevel.AddressLock_Allow
        Dim copy = level.Copy()

        Assert.True(level.Equals(copy))
        copy.AddressLock = COperationLevel.AddressLock_FixedAdmin
        Assert.False(level.Equals(copy))
    End Sub
End Class

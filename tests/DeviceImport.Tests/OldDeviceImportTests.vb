' Imports an old-model device's address book from export files in a temp folder for this test
' instance, which PSA_OLDDEVICE_DIR names, with a subfolder for the device IP. The constructor
' creates the folder and sets the variable. Each test writes a login file and an address file of
' tab-separated rows, and Import runs DataImport_Abbr with the e-mail and fax send modes
' requested. Dispose clears the variable and deletes the folder.
Imports System.IO
Imports DRADEVIO.bt.psa.v2.DataObject.Device.Address
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.Data.Info

''' <summary>
''' Import of an old-model device's address book, as the password dialog (frmInputPassword) runs it:
''' Process.OldDeviceImport, the model's class, and the old-device library (stubs/OldDeviceImport,
''' which reads the device's export files from the folder PSA_OLDDEVICE_DIR names).
''' </summary>
Public Class OldDeviceImportTests
    Implements IDisposable

    Private ReadOnly myDir As String = Path.Combine(Path.GetTempPath(), "psa-olddevice-" & Guid.NewGuid().ToString("N"))
    Private Const DeviceIP As String = "127.0.0.1"

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(myDir, DeviceIP))
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", myDir)
    End Sub

    Private Sub WriteDevice(ByVal fileName As String, ByVal text As String)
        File.WriteAllText(Path.Combine(myDir, DeviceIP, fileName), text)
    End Sub

    ''' <summary>
    ''' Builds one 16-cell row with every unused cell empty: the number goes in cell 0, the address
    ''' in 2, the name in 3, the overseas mark in 9 and the send mode in 15, and the row ends with
    ''' CR LF.
    ''' </summary>
    Private Shared Function Row(ByVal no As String, ByVal address As String, ByVal name As String, ByVal overseas As String, ByVal mode As String) As String
        Dim cells(15) As String
        For i As Integer = 0 To 15 : cells(i) = "" : Next
        cells(0) = no : cells(2) = address : cells(3) = name : cells(9) = overseas : cells(15) = mode
        Return String.Join(vbTab, cells) & vbCrLf
    End Function

    Private Shared Function Import(ByVal model As String, ByVal password As String, ByRef abbrs As CAbbrCollection) As Integer
        Dim items As New CAbbrRequestItems
        items.SendModeOptions.Email = True
        items.SendModeOptions.Fax = True
        abbrs = New CAbbrCollection
        ' abbrs is replaced with a fresh collection on every call, so a second import in one test
        ' doesn't count the first import's entries.
        Return New Process.OldDeviceImport().DataImport_Abbr(model, DeviceIP, "", password, abbrs, items, IntPtr.Zero)
    End Function

    <Fact>
    Public Sub PI3502ExportImportsMailAndFaxEntries()
        WriteDevice("login.txt", "secret")
        ' Mode 1 gives an e-mail entry and mode 2 a fax entry, and "Yes" in the overseas cell sets
        ' the fax entry's overseas flag.
        WriteDevice("PI3502_Abbr.txt", Row("1", "sales@example.com", "Sales", "", "1") & Row("2", "0312345678", "Head Office", "Yes", "2"))
        Dim abbrs As CAbbrCollection = Nothing

        Assert.Equal(0, Import("PI3502", "secret", abbrs))

        Assert.Equal(2, abbrs.Count)
        Assert.Equal("Sales", abbrs(0).Name)
        Assert.Equal("Email", abbrs(0).SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("sales@example.com", abbrs(0).SendConfiguration.AddressInfo.EmailMode.ToInfo)
        Assert.Equal("Head Office", abbrs(1).Name)
        Assert.Equal("Fax", abbrs(1).SendConfiguration.AddressInfo.SendMode)
        Assert.Equal("0312345678", abbrs(1).SendConfiguration.AddressInfo.FaxMode.PhoneNumber)
        Assert.True(abbrs(1).FaxConfiguration.FaxCommonMode.IsOverseas)
    End Sub

    <Fact>
    Public Sub DeviceCodesPassThroughAndAnExportWithoutEntriesIsNoData()
        Dim abbrs As CAbbrCollection = Nothing
        WriteDevice("login.txt", "secret")
        WriteDevice("PI3502_Abbr.txt", Row("1", "x@example.com", "X", "", "1"))
        ' 65 is the code the dialog reports as a wrong user or password
        Assert.Equal(65, Import("PI3502", "wrong", abbrs))
        ' A refused login leaves the collection empty.
        Assert.Equal(0, abbrs.Count)

        WriteDevice("PI3502_Abbr.txt", Row("1", "", "Unknown mode", "", "0"))
        ' A row with mode 0 and no address yields no entry, and the import reports that as 9.
        Assert.Equal(9, Import("PI3502", "secret", abbrs))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("PSA_OLDDEVICE_DIR", Nothing)
        Directory.Delete(myDir, True)
    End Sub

End Class

Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP
Imports DRADEVIO.bt.psa.v2.Library.DeviceImportLib.FindDeviceWithSNMP.FoundDevice.Info

''' <summary>
''' The SNMP search for devices (CFindDeviceWithSNMP with its progress dialog, CMFPFinder, Community,
''' CDiscover over MltDiscover.dll, whose stand-in stubs/MltDiscover builds), against the agent that
''' .ci/setup-snmp.sh starts; its port is handed to the library through PSA_SNMP_PORT.
''' </summary>
Public Class DiscoveryTests

    ''' <summary>
    ''' The first mask carries this ID in its third column and finds the agent, while the second
    ''' test swaps in another ID and finds nothing, so matching runs on this column.
    ''' </summary>
    Private Const AgentSysOID As String = "1.3.6.1.4.1.18334.1.1.1.2.1.101.2"

    <Fact>
    Public Sub SearchOverARangeWithTheAgentFindsIt()
        Dim agent = SnmpAgent()
        Environment.SetEnvironmentVariable("PSA_SNMP_PORT", agent("port"))
        Dim masks(,) As String = {{"PI3502", "PI3502", AgentSysOID, "False", "DeviceName_PI3502"}}
        Dim ranges(1, 0) As String
        ranges(0, 0) = "public"
        ranges(1, 0) = agent("host") & "-127.0.0.3"

        Dim finder As New CFindDeviceWithSNMP(Nothing, masks, ranges, SNMP.Community.EUnitySelect.Select_All, False)
        Assert.True(finder.Execute())

        Assert.Equal(1, finder.FoundDeviceList.Count)
        Dim device As SendDeviceInfo = finder.FoundDeviceList(0)
        Assert.Equal(agent("host"), device.IPAddress)
        Assert.Equal(AgentSysOID, device.ObjectID)
        Assert.Equal("PI3502", device.ProductDeviceName)
        Assert.Equal(SendDeviceInfo.EUnity.TypeNotUnity, device.UnityType)
    End Sub

    <Fact>
    Public Sub DevicesThatNoMaskNamesAreLeftOut()
        Dim agent = SnmpAgent()
        Environment.SetEnvironmentVariable("PSA_SNMP_PORT", agent("port"))
        Dim masks(,) As String = {{"PI3502", "PI3502", "1.3.6.1.4.1.18334.1.1.1.2.1.999.2", "False", "DeviceName_PI3502"}}
        Dim ranges(1, 0) As String
        ranges(0, 0) = "public"
        ' The range holds only the agent's host, so the mask alone decides whether the agent is
        ' found.
        ranges(1, 0) = agent("host") & "-" & agent("host")

        Dim finder As New CFindDeviceWithSNMP(Nothing, masks, ranges, SNMP.Community.EUnitySelect.Select_All, False)
        Assert.True(finder.Execute())
        Assert.Equal(0, finder.FoundDeviceList.Count)
    End Sub

    <Fact>
    Public Sub RangeIsSearchedWhenAnEarlierRangeHoldsAnAddressEndingWithIt()
        Dim ranges(2, 0) As String
        ranges(0, 0) = "public"
        ranges(1, 0) = "11.2.3.4-11.2.3.4"
        ranges(2, 0) = "1.2.3.4-1.2.3.4"
        Dim community As String = Nothing
        Dim addresses As String() = Nothing

        Assert.True(Parameter.SearchIPRange.CSearchIPRange.GetParameter(Parameter.SearchIPRange.CSearchIPRange.ArrayToData(ranges), community, addresses))
        Assert.Equal("11.2.3.4;1.2.3.4;", String.Join(",", addresses))
    End Sub

    ''' <summary>
    ''' Uses PSA_SNMP_SETTINGS if it is set. Otherwise it walks up from the test's base directory to
    ''' the first folder holding snmp.settings, and fails the test if there is none. Each key=value
    ''' line is split at the first '=' only, so values may contain '=' and lines without one are
    ''' skipped.
    ''' </summary>
    Private Shared Function SnmpAgent() As Dictionary(Of String, String)
        Dim path As String = Environment.GetEnvironmentVariable("PSA_SNMP_SETTINGS")
        If String.IsNullOrEmpty(path) Then
            Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            Do Until dir Is Nothing OrElse IO.File.Exists(IO.Path.Combine(dir.FullName, "snmp.settings"))
                dir = dir.Parent
            Loop
            Assert.True(dir IsNot Nothing, "no snmp.settings: run .ci/setup-snmp.sh")
            path = IO.Path.Combine(dir.FullName, "snmp.settings")
        End If
        Dim settings As New Dictionary(Of String, String)
        For Each line As String In IO.File.ReadAllLines(path)
            Dim kv As String() = line.Split({"="c}, 2)
            If kv.Length = 2 Then settings(kv(0)) = kv(1)
        Next
        Return settings
    End Function

End Class

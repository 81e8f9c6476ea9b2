' Drives CSysNameSet and CSetIpSetting against a live SNMP agent and reads the results back with
' CSysNameGet, so each write is judged by what a later get returns. SnmpAgent finds the host and
' port for every test in a key=value settings file.
Imports DRADEVIO.bt.psda.Core.Library.SnmpLib

''' <summary>
''' A new device's name and IPv4 settings over SNMP (137), against the agent that .ci/setup-snmp.sh
''' starts (address and port in build/snmp.settings, or the file PSA_SNMP_SETTINGS names).
''' </summary>
Public Class SnmpSetupTests

    ''' <summary>A sysObjectID of the integrated models, which answer under enterprise 18334.</summary>
    Private Const DeviceSysOID As String = "1.3.6.1.4.1.18334.1.1.1.2.1.101.2"

    <Fact>
    Public Sub SysNameSetThenGetReturnsTheNewName()
        Dim agent = SnmpAgent()
        ' Writes go through the private community and reads through the public one.
        Dim setter As New CSysNameSet(agent("host"), "private", "MFP-Lobby", "Floor 2")
        setter.Port = CInt(agent("port"))
        Assert.True(setter.Execute())

        Dim getter As New CSysNameGet(agent("host"), "public", DeviceSysOID)
        getter.Port = CInt(agent("port"))
        Assert.True(getter.Execute())
        Assert.Equal("MFP-Lobby", getter.GetSysName)
        Assert.Equal("Floor 2", getter.GetSysLocation)
    End Sub

    <Fact>
    Public Sub SetIpSettingLeavesTheAgentHoldingTheNewAddress()
        Dim agent = SnmpAgent()
        Dim setting As New CSetIpSetting(agent("host"), DeviceSysOID, "private")
        setting.Port = CInt(agent("port"))
        ' NewIP is the agent's current host, so the get that follows still reaches it at the same
        ' address.
        setting.NewIP = agent("host")
        setting.NewSubnet = "255.255.255.0"
        setting.NewGateway = "127.0.0.254"
        setting.NewBootProtocolAuto = False
        Assert.True(setting.Execute())

        Dim getter As New CSysNameGet(agent("host"), "public", DeviceSysOID)
        getter.Port = CInt(agent("port"))
        Assert.True(getter.Execute())
        Assert.Equal("255.255.255.0", getter.GetSubnet)
        Assert.Equal("127.0.0.254", getter.GetGateway)
        Assert.False(getter.GetBootProtocolAuto)
    End Sub

    <Fact>
    Public Sub NoAgentAtTheAddressMakesExecuteReturnFalse()
        Dim agent = SnmpAgent()
        Dim closedPort As Integer
        ' Binding to port 0 lets the OS pick a free UDP port, and disposing the client releases
        ' it, which leaves a port where no agent answers.
        Using probe As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 0))
            closedPort = CType(probe.Client.LocalEndPoint, Net.IPEndPoint).Port
        End Using
        Dim setting As New CSetIpSetting(agent("host"), DeviceSysOID, "private")
        setting.Port = closedPort
        setting.NewIP = agent("host")
        setting.NewSubnet = "255.255.255.0"
        setting.NewGateway = "127.0.0.254"
        Assert.False(setting.Execute())
        ' The test expects LastSettingItem to name Subnet as the item the failed run stopped on.
        Assert.Equal("Subnet", setting.LastSettingItem)
    End Sub

    Private Shared Function SnmpAgent() As Dictionary(Of String, String)
        Dim path As String = Environment.GetEnvironmentVariable("PSA_SNMP_SETTINGS")
        If String.IsNullOrEmpty(path) Then
            Dim dir As New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Walks up from the test binaries' folder until it finds a directory holding
            ' snmp.settings, or until dir becomes Nothing past the root.
            Do Until dir Is Nothing OrElse IO.File.Exists(IO.Path.Combine(dir.FullName, "snmp.settings"))
                dir = dir.Parent
            Loop
            Assert.True(dir IsNot Nothing, "no snmp.settings: run .ci/setup-snmp.sh")
            path = IO.Path.Combine(dir.FullName, "snmp.settings")
        End If
        Dim settings As New Dictionary(Of String, String)
        For Each line As String In IO.File.ReadAllLines(path)
            ' Splits at the first = only, so values may contain =. Lines without one are skipped,
            ' and a repeated key keeps its last value.
            Dim kv As String() = line.Split({"="c}, 2)
            If kv.Length = 2 Then settings(kv(0)) = kv(1)
        Next
        Return settings
    End Function

End Class

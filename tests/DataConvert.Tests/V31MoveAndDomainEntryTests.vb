' Covers two cases. In the first, V3.1 address entries are moved onto a smaller V3.0 collection,
' and the test checks which slots get filled and which stay as they were. In the second, a V3.1
' Active Directory domain whose Entry is empty is converted up to V3.4 and V4.0, checking where it
' lands in the server list and how it is marked. Both cases build their data from the shared V3.0
' sample converted to V3.1.
Imports V30 = DRADEVIO.bt.psa.v3.DataObjectV30.Device
Imports V31 = DRADEVIO.bt.psa.v3.DataObjectV31.Device
Imports DRADEVIO.bt.psa.v3.DataConvertV31.UnityToUnity

''' <summary>Parts 082 and 090: V3.1 addresses moved onto fewer V3.0 slots, and V3.1 domains with an empty Entry converted up.</summary>
Public Class V31MoveAndDomainEntryTests

    <Fact>
    Public Sub AddressMoveToV30StopsWhenTheSlotsRunOut()
        ' Three qualifying source entries, one Appended slot: the first fills it, the others are left.
        Dim v31Abbrs = V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data()).Address.AbbrCollection
        For Each abbr As V31.Address.CAbbr In v31Abbrs
            abbr.EditFlag = V31.Common.CEnumDefine.EEditFlag.Registered
        Next
        Dim abbrs As New V30.Address.CAbbrCollection
        ' The destination has two slots: an Appended one first, then a Registered one named
        ' "Kept".
        abbrs.Add(New V30.Address.CAbbr With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Appended})
        abbrs.Add(New V30.Address.CAbbr With {.EditFlag = V30.Common.CEnumDefine.EEditFlag.Registered, .Name = "Kept"})

        ' Three source entries and one Appended slot: the expected count is 1. The first source
        ' entry takes slot 0, and the Registered slot keeps its name.
        Assert.Equal(1, V31toV30.Address.CAbbr.MoveCollection(v31Abbrs, abbrs, 0))
        Assert.Equal("Sales", abbrs(0).Name)
        Assert.Equal("Kept", abbrs(1).Name)
    End Sub

    <Fact>
    Public Sub ActiveDirectoryDomainWithEmptyEntryConvertsUnregisteredToV34AndV40()
        Dim v31Data = V30toV31.CConvertDevice.DataDataToV31(V31ConvertTests.NewV30Data())
        v31Data.Authentication.AuthSetting.AuthMode.AuthType = "Server"
        Dim server = v31Data.Authentication.AuthSetting.AuthMode.ServerSetting
        server.ServerType = "ActiveDirectory"
        ' The new domain has Index "2", an empty Entry, and a domain name, and it is added to the
        ' list.
        server.ActiveDirectoryDomainInfoList.Add(New V31.UserAuth.Parameter.CActiveDirectoryDomainInfo With {.Index = "2", .Entry = "", .ActiveDirectoryDomain = "branch.example"})

        Dim v34Servers = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV34.CConvertDevice.DataDataToV34(v31Data).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        ' Worked example: the domain with Index "2" is expected at list index 1. This maps the
        ' one-based string index to a zero-based position. IsEntryInfo is expected to be False.
        Assert.Equal("branch.example", v34Servers(1).ServerName)
        Assert.False(v34Servers(1).IsEntryInfo)
        ' The V3.1 to V4.0 converter is expected to place and mark the same domain the same way.
        Dim v40Servers = DRADEVIO.bt.psa.v4.DataConvertV34.UnityToUnity.V31toV40.CConvertDevice.DataDataToV40(v31Data).Authentication.AuthSetting.AuthMode.ServerSetting.AuthenticationServerInfoList
        Assert.Equal("branch.example", v40Servers(1).ServerName)
        Assert.False(v40Servers(1).IsEntryInfo)
    End Sub

End Class

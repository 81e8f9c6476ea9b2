' Drives each maintenance access through Run, which points it at the local device's port, supplies
' the admin password, calls Execute and returns the same object so Result can be checked. Write
' tests build their edits in a CDevice's DeviceData collections with an EEditFlag on each entry.
' They then re-read with a fresh read access and compare the DeviceDataB02 view, so each test
' checks both the access's own result and the device's state. Failure tests prove nothing changed
' by re-reading the user count. m_Device and m_Folder come from the base class.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.Library.Sdk2Com
Imports EEditFlag = DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine.EEditFlag

''' <summary>
''' Sdk2Com's maintenance accesses as plug-in 004's wizards run them (the device's address and
''' passwords, Execute, then Result and TargetDevice), against the stand-in device
''' (stubs/OpenApiDevice) started in process with this folder's device-maintenance.xml.
''' </summary>
Public Class MaintenanceTests
    Inherits StandInDeviceTest

    Public Sub New()
        ' The counts and names asserted below (three abbreviations, two users, two tracks) depend
        ' on this file's contents.
        MyBase.New("device-maintenance.xml")
    End Sub

    ''' <summary>
    ''' The default password is the one the device accepts. Passing any other value takes the
    ''' refused-login path.
    ''' </summary>
    Private Function Run(ByVal access As CAbstractMfpAccess, Optional ByVal password As String = "12345678") As CAbstractMfpAccess
        ' The port comes from the device the base class started, so no fixed port is assumed.
        access.HostAddress = "127.0.0.1:" & m_Device.Port
        access.RegisteredMfpName = "stand-in"
        access.AdminPassword = password
        access.Execute()
        Return access
    End Function

    ''' <summary>
    ''' TargetDevice must be set before Execute runs, because it carries the edits to send. Only the
    ''' Boolean Result is returned.
    ''' </summary>
    Private Function Write(ByVal access As CAbstractMfpAccess, ByVal device As CDevice) As Boolean
        access.TargetDevice = device
        Return Run(access).Result
    End Function

    Private Function ReadAuthentication() As Device.CAuthentication
        Dim read = Run(New CGetAuthentication(m_Folder, CDevice.VLANCase.Main))
        ' A failed read stops the test here, before later assertions run on an unfilled object.
        Assert.True(read.Result)
        ' Reads come back in DeviceDataB02, while writes are built in DeviceData.
        Return read.TargetDevice.DeviceDataB02.Authentication
    End Function

    ''' <summary>A user write that deletes user 1.</summary>
    Private Function UserOneDeleted() As CDevice
        Dim device As New CDevice
        ' Only AuthNo identifies the user to delete; the other settings stay unset.
        Dim deleted As New CUserInfo With {.EditFlag = EEditFlag.Delete}
        deleted.AuthUserSetting.AuthNo = "1"
        device.DeviceData.Authentication.UserCollection.Add(deleted)
        Return device
    End Function

    Private Function Names(ByVal abbrs As CAbbrCollection) As String()
        ' Each entry becomes "AbbrNo:Name", for example "1:Sales", so numbering, names and order
        ' are compared in one array.
        Return abbrs.Cast(Of CAbbr)().Select(Function(a) a.AbbrNo & ":" & a.Name).ToArray()
    End Function

    <Fact>
    Public Sub TheAddressBookIsRead()
        Dim read = Run(New CGetAddress(m_Folder, CDevice.VLANCase.Main))

        Assert.True(read.Result)
        Assert.Equal("100", read.TargetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
        Assert.Equal({"1:Sales", "2:Support", "3:Accounts"}, Names(read.TargetDevice.DeviceDataB02.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub MaintainedEntriesAreWrittenAsTheirFlagsSay()
        Dim device As New CDevice
        With device.DeviceData.Address.AbbrCollection
            ' Abbreviation writes use the Modified, Deleted and Appended members of EEditFlag. The
            ' user and track tests below use Update, Delete and Append.
            .Add(New CAbbr With {.AbbrNo = "1", .Name = "Sales EU", .EditFlag = EEditFlag.Modified})
            .Add(New CAbbr With {.AbbrNo = "2", .EditFlag = EEditFlag.Deleted})
            .Add(New CAbbr With {.AbbrNo = "3", .Name = "Ignored", .EditFlag = EEditFlag.None})
            .Add(New CAbbr With {.Name = "Legal", .EditFlag = EEditFlag.Appended})
        End With

        Assert.True(Write(New CWriteMaintenanceAbbr(m_Folder, CDevice.VLANCase.Main), device))

        Dim read = Run(New CGetAddress(m_Folder, CDevice.VLANCase.Main))
        ' Traced: entry 1 is renamed and entry 2 is removed. Entry 3 keeps "Accounts" because flag
        ' None sends nothing, and the appended "Legal", given no AbbrNo, comes back as 4.
        Assert.Equal({"1:Sales EU", "3:Accounts", "4:Legal"}, Names(read.TargetDevice.DeviceDataB02.Address.AbbrCollection))
    End Sub

    <Fact>
    Public Sub UsersAndTracksAreReadWithTheModes()
        Dim auth As Device.CAuthentication = ReadAuthentication()

        Assert.Equal(CAuthSetting.ETrackModeSimple.Account, auth.AuthSetting.SimpleTrackMode)
        Assert.Equal(700, auth.GetTrackMaxEntryCount())
        ' Assert.Equal compares sequences element by element, so users and tracks must come back
        ' in this order.
        Assert.Equal({"alice", "bob"}, auth.UserCollection.Cast(Of CUserInfo)().Select(Function(u) u.AuthUserSetting.UserName))
        Assert.Equal({"Office", "Lab"}, auth.TrackCollection.Cast(Of CTrackInfo)().Select(Function(t) t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub MaintainedUsersAreWritten()
        Dim device As New CDevice
        Dim changed As New CUserInfo With {.EditFlag = EEditFlag.Update}
        changed.AuthUserSetting.AuthNo = "1"
        changed.AuthUserSetting.UserType = "User"
        changed.AuthUserSetting.UserName = "alice2"
        Dim deleted As New CUserInfo With {.EditFlag = EEditFlag.Delete}
        deleted.AuthUserSetting.AuthNo = "2"
        device.DeviceData.Authentication.UserCollection.Add(changed)
        device.DeviceData.Authentication.UserCollection.Add(deleted)

        Assert.True(Write(New CWriteMaintenanceUser(m_Folder), device))

        ' Traced: user 1 is renamed from "alice" to "alice2" and user 2 ("bob") is deleted,
        ' leaving one user.
        Assert.Equal({"1:alice2"}, ReadAuthentication().UserCollection.Cast(Of CUserInfo)().Select(Function(u) u.AuthUserSetting.AuthNo & ":" & u.AuthUserSetting.UserName))
    End Sub

    <Fact>
    Public Sub MaintainedTracksAreWritten()
        Dim device As New CDevice
        Dim deleted As New CTrackInfo With {.EditFlag = EEditFlag.Delete}
        deleted.TrackSetting.TrackID = "1"
        Dim added As New CTrackInfo With {.EditFlag = EEditFlag.Append}
        added.TrackSetting.TrackID = "7"
        added.TrackSetting.TrackType = "Private"
        added.TrackSetting.TrackName = "Print room"
        device.DeviceData.Authentication.TrackCollection.Add(deleted)
        device.DeviceData.Authentication.TrackCollection.Add(added)

        Assert.True(Write(New CWriteMaintenanceTrack(m_Folder), device))

        ' Track 1 ("Office") is deleted and track 7 is appended under its given ID, so the IDs go
        ' from 1,2 to 2,7.
        Assert.Equal({"2:Lab", "7:Print room"}, ReadAuthentication().TrackCollection.Cast(Of CTrackInfo)().Select(Function(t) t.TrackSetting.TrackID & ":" & t.TrackSetting.TrackName))
    End Sub

    <Fact>
    Public Sub ADeviceThatUsesItsVLANIsListed()
        Dim check = Run(New CDeviceVLANSupportConfirm(m_Folder))

        Assert.True(check.Result)
        ' The list must hold exactly the address Run set, one entry for the one device queried.
        Assert.Equal({check.HostAddress}, check.VLANEnabledDeviceList)
    End Sub

    <Fact>
    Public Sub ARefusedLoginWritesNothing()
        ' TargetDevice is set here rather than through Write, because Run must be called with a
        ' different password.
        Dim access As New CWriteMaintenanceUser(m_Folder) With {.TargetDevice = UserOneDeleted()}

        Assert.False(Run(access, "wrong").Result)
        ' The access logs under m_Folder with the name in LogFileName, and the device's refusal
        ' reason is written there.
        Assert.Contains("Login NG OpenApiPasswordMismatch", File.ReadAllText(Path.Combine(m_Folder, access.LogFileName)))
        ' Both users are still present, so the delete was never sent.
        Assert.Equal(2, ReadAuthentication().UserCollection.Count)
    End Sub

    <Fact>
    Public Sub ANearlyFullAuditLogStopsTheWriteWhenTheOptionSaysSo()
        Dim access As New CWriteMaintenanceUser(m_Folder) With {.AbortWithAuditLogNearFull = True}

        Assert.False(Write(access, UserOneDeleted()))
        ' LogStatusString shows the device reported its audit log as "NearFull", which with the
        ' option set stops the write before any change.
        Assert.Equal("NearFull", access.LogStatusString)
        Assert.Equal(2, ReadAuthentication().UserCollection.Count)
    End Sub

End Class

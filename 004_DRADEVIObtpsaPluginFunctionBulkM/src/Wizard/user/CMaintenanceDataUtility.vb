' Merges the user lists of several devices into one table for bulk editing, then maps edits on
' that table back to each device. GetMaintenanceData builds one row per distinct user name, in
' SortedList key order. Beside those rows it fills the parallel lists TargetDeviceCollection,
' TargetRelationListList, DataSelected and DataSync, which share the row index, so a row index
' (dataIndex) means the same name in every list. Each relation records a host address, the
' device's position in the device list, the user's position inside that device and a network case,
' so later methods can reach the device entries behind a row. DeviceDataB02 acts as the baseline
' and DeviceData as the working set: edits are read from DeviceData and restored from
' DeviceDataB02. MakeWriteUserDevice and the counting methods then turn the edited rows into
' per-device changes.
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.Wizard
Imports DRADEVIO.bt.psa.v3
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting.Permanent
Imports CEnumDefine = DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v2.Plugin


Namespace Wizard.user
''' <summary>
''' Holds only Shared methods and no fields, so all state lives in the CMaintenanceDevice,
''' CDeviceList and management collections that callers pass in.
''' </summary>
Public Class CMaintenanceDataUtility
    ''' <summary>
    ''' Works in passes. First it collects distinct user and track names across all devices. Then it
    ''' adds placeholder rows so that indexed assignment has slots. Finally it fills each slot and
    ''' records where every user came from. Example: device 0 has users bob and amy, device 1 has
    ''' amy and carl. The sorted keys give rows amy=0, bob=1, carl=2. Row 0 gets the relations
    ''' (host0, 0, 1) and (host1, 1, 0), and holds device 1's amy object.
    ''' </summary>
    Public Shared Function GetMaintenanceData(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceList As CDeviceList) As CMaintenanceDevice
        ' Keys and values are both the user name, and only key order matters here. With the
        ' default comparer, names differing only in letter case, such as Bob and bob, are separate
        ' keys and so separate rows.
        Dim memberSortedList As New Collections.SortedList
        Dim memberTrackList As Collections.SortedList
        Dim memberIndex As Integer
        Dim memberDevice As DataObjectV30B.CDevice
        Dim memberMaintenanceDevice As CMaintenanceDevice
        Dim memberDeviceManagementInfo As CDeviceManagementInfo
        Dim networkIndex As Integer
        Dim memberStrUserName As String
        Dim memberStrTrackName As String
        Dim memberTrackInfo As DataObjectV30B.Device.UserAuth.CTrackInfo
        Dim memberUserInfo As DataObjectV30B.Device.UserAuth.CUserInfo

        Dim memberIndex0 As Integer
        Dim memberIndex1 As Integer
        Dim memberIndex2 As Integer
        Dim memberIndex3 As Integer
        Dim memberIndex4 As Integer
        Dim memberIndex5 As Integer

        ' Built the same way as the user name list, and its key order fixes the position of each
        ' track row.
        memberTrackList = New Collections.SortedList

        For Each memberDevice In _DeviceList
            For Each wkUserReg As DataObjectV30B.Device.UserAuth.CUserInfo In memberDevice.DeviceDataB02.Authentication.UserCollection
                ' Every device contributes its names here whatever its network case, so the second
                ' pass can always find each user's name.
                memberStrUserName = wkUserReg.AuthUserSetting.UserName

                ' SortedList.Add throws on a key already present, so the check is what makes a
                ' repeated name collapse into one row. A Nothing user name would throw in
                ' ContainsKey.
                If Not (memberSortedList.ContainsKey(memberStrUserName)) Then
                    memberSortedList.Add(memberStrUserName, memberStrUserName)
                End If
            Next

            ' Track names are gathered when the device tracks with authentication or its track
            ' type is "UserSelect". Otherwise that device adds no track rows.
            If (memberDevice.DeviceDataB02.Authentication.AuthSetting.IsTrackWithAuthentication OrElse _
                memberDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.TrackType = "UserSelect") Then

                For Each wkUserReg As DataObjectV30B.Device.UserAuth.CTrackInfo In memberDevice.DeviceDataB02.Authentication.TrackCollection
                    memberStrTrackName = wkUserReg.TrackSetting.TrackName

                    If Not (memberTrackList.ContainsKey(memberStrTrackName)) Then
                        memberTrackList.Add(memberStrTrackName, memberStrTrackName)
                    End If
                Next
            End If
        Next

        ' A fresh CMaintenanceDevice is built each call, and the user and track collections are
        ' replaced so they start empty.
        memberMaintenanceDevice = New CMaintenanceDevice
        memberMaintenanceDevice.DeviceDataB02.Authentication.UserCollection = New DataObjectV30B.Device.UserAuth.CUserInfoCollection
        memberMaintenanceDevice.DeviceDataB02.Authentication.TrackCollection = New DataObjectV30B.Device.UserAuth.CTrackInfoCollection

        ' One blank CTrackInfo per distinct track name, so the indexed assignment further down has
        ' a slot at every sorted position.
        For memberIndex0 = 0 To memberTrackList.Count - 1
            memberMaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Add(New DataObjectV30B.Device.UserAuth.CTrackInfo)
        Next

        memberMaintenanceDevice.TargetDeviceCollection = New CTargetDeviceCollection

        ' Each pass adds one entry to every parallel list, so all of them end with exactly
        ' memberSortedList.Count entries. DataSelected and DataSync start False for every row.
        For memberIndex1 = 0 To memberSortedList.Count - 1
            memberMaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Add(New DataObjectV30B.Device.UserAuth.CUserInfo)
            ' Each row gets its own management-info collection, which the fill pass below appends
            ' to once per user that carries the name.
            memberMaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)

            memberMaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection)

            memberMaintenanceDevice.DataSelected.Add(False)
            memberMaintenanceDevice.DataSync.Add(False)
        Next

        ' Uses an index loop rather than For Each because memberIndex2 is stored in each relation
        ' as the device's position, and later methods index the device list with it.
        For memberIndex2 = 0 To _DeviceList.Count - 1
            memberDevice = _DeviceList.Item(memberIndex2)


            ' A track replaces the placeholder at its sorted position and is marked Exist. When
            ' several devices share a track name, the last device wins, and the object is stored
            ' without a copy.
            If memberDevice.DeviceDataB02.Authentication.AuthSetting.IsTrackWithAuthentication Then
                For memberIndex3 = 0 To memberDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
                    memberTrackInfo = memberDevice.DeviceDataB02.Authentication.TrackCollection.Item(memberIndex3)
                    memberStrTrackName = memberTrackInfo.TrackSetting.TrackName
                    ' This condition is narrower than the one used to gather track names, so the
                    ' name is always a key and IndexOfKey returns a valid row position.
                    networkIndex = memberTrackList.IndexOfKey(memberStrTrackName)

                    memberTrackInfo.EditFlag = CEnumDefine.EEditFlag.Exist
                    memberMaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.Item(networkIndex) = memberTrackInfo
                Next
            End If


            ' NoVLAN and VLAN1 devices are both looked up and recorded as VLAN1, which lets
            ' getTargetDevice accept either a "-" or an "NW1" management entry for them.
            If memberDevice.TypeOfOperation.Equals(CDevice.VLANCase.NoVLAN) Or memberDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLAN1) Then
                ' Looked up once per device, not once per user. The result is Nothing when no
                ' management entry matches the host and network.
                memberDeviceManagementInfo = getTargetDevice(memberDevice.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.VLAN1)
                For memberIndex4 = 0 To memberDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    memberUserInfo = memberDevice.DeviceDataB02.Authentication.UserCollection.Item(memberIndex4)

                    memberStrUserName = memberUserInfo.AuthUserSetting.UserName


                    ' The first pass gathered every user name of every device, so the name is
                    ' always found and networkIndex is a valid row.
                    networkIndex = memberSortedList.IndexOfKey(memberStrUserName)
                    memberUserInfo.EditFlag = CEnumDefine.EEditFlag.None
                    ' A name held by several devices maps to one slot, and each later device
                    ' overwrites it. The row therefore ends up holding the user object from the
                    ' last device in _DeviceList that has the name. No copy is taken, so the row
                    ' and that device's DeviceDataB02 entry are the same object, and the None
                    ' flag set above is also set on the device's own entry.
                    memberMaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Item(networkIndex) = memberUserInfo

                    ' A device that holds the same name twice adds two management entries and two
                    ' relations to the same row.
                    memberMaintenanceDevice.TargetDeviceCollection.Item(networkIndex).Add(memberDeviceManagementInfo)
                    ' The relation stores memberIndex4, the user's position in this device's own
                    ' UserCollection. Reordering that collection or the device list would leave
                    ' the relation pointing at a different user.
                    memberMaintenanceDevice.TargetRelationListList.Item(networkIndex).Add(New CTargetRelation(memberDevice.HostAddress, memberIndex2, memberIndex4, CDevice.VLANCase.VLAN1))
                Next
            Else
                ' All other operation types are treated as VLAN2, so only an "NW2" management
                ' entry for the host can match.
                memberDeviceManagementInfo = getTargetDevice(memberDevice.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.VLAN2)
                For memberIndex5 = 0 To memberDevice.DeviceDataB02.Authentication.UserCollection.Count - 1
                    memberUserInfo = memberDevice.DeviceDataB02.Authentication.UserCollection.Item(memberIndex5)

                    memberStrUserName = memberUserInfo.AuthUserSetting.UserName


                    networkIndex = memberSortedList.IndexOfKey(memberStrUserName)
                    memberUserInfo.EditFlag = CEnumDefine.EEditFlag.None
                    ' Same last-device-wins overwrite, shared object and None flag as in the VLAN1
                    ' branch.
                    memberMaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Item(networkIndex) = memberUserInfo

                    memberMaintenanceDevice.TargetDeviceCollection.Item(networkIndex).Add(memberDeviceManagementInfo)
                    ' Recording VLAN2 makes later lookups through GetTargetDeviceManagementList
                    ' resolve to the "NW2" entry for this host.
                    memberMaintenanceDevice.TargetRelationListList.Item(networkIndex).Add(New CTargetRelation(memberDevice.HostAddress, memberIndex2, memberIndex5, CDevice.VLANCase.VLAN2))
                Next
            End If

        Next

        ' DeviceData is taken from DeviceDataB02 only after every row is filled, so both start
        ' with the same rows. The wizard then edits DeviceData, and UndoUserList restores rows
        ' from DeviceDataB02.
        memberMaintenanceDevice.DeviceData = memberMaintenanceDevice.DeviceDataB02.Copy()

        Return memberMaintenanceDevice
    End Function

    ''' <summary>
    ''' Returns the first entry, in collection order, whose HostAddress equals hostAddress exactly.
    ''' NoVLAN accepts only "-", VLAN1 accepts "-" or "NW1", and VLAN2 accepts only "NW2". Example:
    ''' entries (h1,"NW1") then (h1,"NW2"). VLAN1 gets the first entry, VLAN2 the second, and NoVLAN
    ''' gets Nothing.
    ''' </summary>
    Private Shared Function getTargetDevice(ByVal hostAddress As String, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal typeOfNetwork As CDevice.VLANCase) As CDeviceManagementInfo
        Dim memberDeviceManagementInfo As CDeviceManagementInfo
        For Each memberDeviceManagementInfo In _DeviceManagementInfoCollection
            ' The host comparison is ordinal and case-sensitive, so host strings must match the
            ' management entries character for character.
            If hostAddress.Equals(memberDeviceManagementInfo.HostAddress) Then
                If typeOfNetwork.Equals(CDevice.VLANCase.NoVLAN) AndAlso memberDeviceManagementInfo.TypeOfNetwork.Equals("-") Then
                    Return memberDeviceManagementInfo
                ElseIf typeOfNetwork.Equals(CDevice.VLANCase.VLAN1) AndAlso memberDeviceManagementInfo.TypeOfNetwork.Equals("-") Then
                    Return memberDeviceManagementInfo
                ElseIf typeOfNetwork.Equals(CDevice.VLANCase.VLAN1) AndAlso memberDeviceManagementInfo.TypeOfNetwork.Equals("NW1") Then
                    Return memberDeviceManagementInfo
                ElseIf typeOfNetwork.Equals(CDevice.VLANCase.VLAN2) AndAlso memberDeviceManagementInfo.TypeOfNetwork.Equals("NW2") Then
                    Return memberDeviceManagementInfo
                End If
            End If
        Next
        ' Nothing means no entry matched both host and network. Callers either add this Nothing to
        ' collections or skip it.
        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds a row's target list from its relations, in relation order, by resolving each
    ''' relation's host and network case again against the supplied management collection. Positions
    ''' therefore line up with the row's relations, and an unmatched relation contributes a Nothing
    ''' entry.
    ''' </summary>
    Public Shared Function GetTargetDeviceManagementList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
        Dim memberCTargetRelationCollection As CTargetRelationCollection
        ' dataIndex is a row index, shared by TargetRelationListList and the user rows.
        memberCTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)

        Dim deviceManagementInfoCollection As New CDeviceManagementInfoCollection
        Dim memberCTargetRelation As CTargetRelation
        For Each memberCTargetRelation In memberCTargetRelationCollection
            deviceManagementInfoCollection.Add(getTargetDevice(memberCTargetRelation.HostAddress, _DeviceManagementInfoCollection, memberCTargetRelation.TypeOfNetwork))
        Next

        Return deviceManagementInfoCollection
    End Function

    ''' <summary>
    ''' Turns a row's management entries back into device objects by matching host addresses against
    ''' _DeviceList. The result follows relation order and can repeat a device whose user list holds
    ''' the name more than once.
    ''' </summary>
    Public Shared Function GetTargetDeviceList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceList As CDeviceList) As CDeviceList
        Dim deviceList As New CDeviceList
        Dim memberIndex As Integer
        Dim memberHashTable As New Hashtable
        Dim memberDevice As DataObjectV30B.CDevice
        For Each memberDevice In _DeviceList
            ' Indexer assignment replaces a host already present rather than throwing, so if two
            ' devices share a host address, the later one is returned.
            memberHashTable(memberDevice.HostAddress) = memberDevice
        Next
        Dim tmpDeviceManagementInfoList As CDeviceManagementInfoCollection = GetTargetDeviceManagementList(dataIndex, MaintenanceDevice, _DeviceManagementInfoCollection)

        For Each deviceManagementInfo As CDeviceManagementInfo In tmpDeviceManagementInfoList
            ' Skips the Nothing entries left by unmatched relations, and hosts that are absent
            ' from _DeviceList.
            If deviceManagementInfo IsNot Nothing AndAlso (memberHashTable.Contains(deviceManagementInfo.HostAddress)) Then
                deviceList.Add(CType((memberHashTable(deviceManagementInfo.HostAddress)), DataObjectV30B.CDevice))
            End If
        Next
        Return deviceList
    End Function

    ''' <summary>
    ''' Returns one copied user per relation of the row, taken from each device's working DeviceData
    ''' and given that device's enabled auth types. The result is in relation order, which is the
    ''' order SetUserList expects when writing back. dispUserList must already exist; it is appended
    ''' to, never cleared, and receives extra card-auth copies for devices with a second Mifare or
    ''' Android reader.
    ''' </summary>
    Public Shared Function GetUserList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer, ByRef dispUserList As DataObjectV30B.Device.UserAuth.CUserInfoCollection) As DataObjectV30B.Device.UserAuth.CUserInfoCollection
        Dim ret As New DataObjectV30B.Device.UserAuth.CUserInfoCollection
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkTargetRelation As CTargetRelation
        ' This first instance is never used, because every loop pass replaces it with a copy.
        Dim wkUserInfo As New DataObjectV30B.Device.UserAuth.CUserInfo

        targetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

        For memberIndex = 0 To targetRelationCollection.Count - 1 Step 1
            wkTargetRelation = targetRelationCollection.Item(memberIndex)
            ' DeviceIndex and DataIndex are positions in the list given to GetMaintenanceData, so
            ' deviceList must keep that order. The copy keeps the flag changes below off the
            ' device's own entry.
            wkUserInfo = (deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex)).Copy

            ' Sets the enable flags from the device's primary auth type with its biometric device
            ' type, and from its secondary type without one.
            SetUserAuthDevice(wkUserInfo, deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType, deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2, deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType())

            ' A separate Copy goes into the result, so the list holds its own object rather than
            ' the working copy.
            ret.Add(wkUserInfo.Copy)

            ' IsMifare2 is checked first, so a device reporting both second-reader kinds only
            ' produces a Mifare entry.
            If deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsMifare2 Then
                If deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection().Item(wkTargetRelation.DataIndex).AuthUserSetting.CardAuthData.Equals("Exist") = False Then
                    ' A fresh copy is taken from the device, so this display entry lacks the
                    ' enable flags set by SetUserAuthDevice. It is retyped Mifare with method
                    ' "CardAuth" only when the user's CardAuthData is not "Exist".
                    wkUserInfo = (deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex)).Copy
                    wkUserInfo.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Mifare
                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                    dispUserList.Add(wkUserInfo.Copy)
                End If
            ElseIf deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsAndroid2 Then
                ' Same as the Mifare case but typed Android, and reached only when IsMifare2 is
                ' False.
                If deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection().Item(wkTargetRelation.DataIndex).AuthUserSetting.CardAuthData.Equals("Exist") = False Then
                    wkUserInfo = (deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex)).Copy
                    wkUserInfo.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Android
                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                    dispUserList.Add(wkUserInfo.Copy)
                End If
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Clears the user's enabled auth devices first, so flags from an earlier call never survive,
    ''' and then enables the primary and secondary types in that order. It changes the passed object
    ''' in place and returns True on every call.
    ''' </summary>
    Public Shared Function SetUserAuthDevice(ByRef UserInfo As DataObjectV30B.Device.UserAuth.CUserInfo, ByVal DeviceAuthType As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal DeviceAuthType2 As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum, ByVal sBioType As String) As Boolean
        UserInfo.InitEnableAuthDevice()
        UserInfo.SetEnableAuthDevice(DeviceAuthType, sBioType)
        ' The secondary type is always enabled with an empty biometric device type, so only the
        ' primary type carries sBioType.
        UserInfo.SetEnableAuthDevice(DeviceAuthType2, "")

        Return True
    End Function

    ''' <summary>
    ''' Returns the baseline (DeviceDataB02) entries behind a row, one per relation in relation
    ''' order. They are added directly rather than copied, so changing them changes the devices'
    ''' baseline data.
    ''' </summary>
    Public Shared Function GetOriginalUserList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer) As DataObjectV30B.Device.UserAuth.CUserInfoCollection
        Dim ret As New DataObjectV30B.Device.UserAuth.CUserInfoCollection
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkTargetRelation As CTargetRelation

        targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)

        For memberIndex = 0 To targetRelationCollection.Count - 1 Step 1
            wkTargetRelation = targetRelationCollection.Item(memberIndex)
            ' Like GetUserList, this relies on deviceList having the same order as the list used
            ' to build the relations.
            ret.Add(deviceList.Item(wkTargetRelation.DeviceIndex).DeviceDataB02.Authentication.UserCollection.Item(wkTargetRelation.DataIndex))
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Discards edits to one row. Each related device's working entry is replaced by a copy of its
    ''' baseline entry, and then the row itself is reset from the table's own baseline.
    ''' </summary>
    Public Shared Sub UndoUserList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer)
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkTargetRelation As CTargetRelation

        targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)

        For memberIndex = 0 To targetRelationCollection.Count - 1 Step 1
            wkTargetRelation = targetRelationCollection.Item(memberIndex)
            ' Copy keeps the restored working entry separate from the baseline, so later edits do
            ' not reach DeviceDataB02.
            deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex) = (deviceList.Item(wkTargetRelation.DeviceIndex).DeviceDataB02.Authentication.UserCollection.Item(wkTargetRelation.DataIndex)).Copy
        Next

        ' Runs after the device loop and restores only the row at dataIndex; the other rows keep
        ' their working state.
        MaintenanceDevice.DeviceData.Authentication.UserCollection.Item(dataIndex) = (MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.Item(dataIndex)).Copy
    End Sub


    ''' <summary>
    ''' Writes updateUserList item k into the device entry named by relation k. It expects one item
    ''' per relation, in relation order, which is the shape GetUserList returns. Items are stored as
    ''' given, without copying.
    ''' </summary>
    Public Shared Sub SetUserList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer, ByVal updateUserList As DataObjectV30B.Device.UserAuth.CUserInfoCollection)
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkTargetRelation As CTargetRelation

        targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)

        For memberIndex = 0 To targetRelationCollection.Count - 1 Step 1
            wkTargetRelation = targetRelationCollection.Item(memberIndex)
            deviceList.Item(wkTargetRelation.DeviceIndex).DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex) = updateUserList.Item(memberIndex)
        Next
    End Sub


    ''' <summary>
    ''' Builds a new CDevice for one host. Only HostAddress, TypeOfOperation and a fresh user
    ''' collection are set here, and the user collection is filled from the table's working rows.
    ''' </summary>
    Public Shared Function MakeWriteUserDevice(ByVal originalDevice As DataObjectV30B.CDevice, ByVal MaintenanceDevice As CMaintenanceDevice) As DataObjectV30B.CDevice
        Dim ret As New DataObjectV30B.CDevice
        Dim memberUser As DataObjectV30B.Device.UserAuth.CUserInfo
        Dim wkTargetRelationCollection As CTargetRelationCollection
        Dim wkTargetRelationCollection2 As CTargetRelationCollection

        Dim memberIndex As Integer
        Dim wkIsSync As Boolean

        Dim wkHostAddress As String
        Dim wkTargetRelation As CTargetRelation
        Dim wkUserInfo As DataObjectV30B.Device.UserAuth.CUserInfo

        wkHostAddress = originalDevice.HostAddress
        ret.HostAddress = wkHostAddress
        ' Replaces the user collection so the result starts empty and holds only the users chosen
        ' below.
        ret.DeviceData.Authentication.UserCollection = New DataObjectV30B.Device.UserAuth.CUserInfoCollection

        ret.TypeOfOperation = originalDevice.TypeOfOperation

        ' Builds the device sent for writing, holding only the users to change on originalDevice.
        ' Delete, Modify and synced rows use the relations for this host address. Rows flagged
        ' Insert carry no relations and are added to every device as the same object, not a copy.
        ' A Delete or Modify row with no relation to this host adds nothing.
        For memberIndex = 0 To MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1 Step 1
            ' memberIndex indexes the working rows, DataSync and TargetRelationListList alike,
            ' which only works while those lists stay aligned.
            memberUser = MaintenanceDevice.DeviceData.Authentication.UserCollection.Item(memberIndex)
            wkIsSync = MaintenanceDevice.DataSync.Item(memberIndex)
            ' A synced row is handled here whatever its edit flag, even when it is Insert or None.
            If memberUser.EditFlag = CEnumDefine.EEditFlag.Delete OrElse memberUser.EditFlag = CEnumDefine.EEditFlag.Modify OrElse wkIsSync Then
                wkTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(memberIndex)

                wkTargetRelationCollection2 = wkTargetRelationCollection.ItemByHostAddress(wkHostAddress)

                If wkTargetRelationCollection2.Count > 0 Then
                    ' The device's own entry is copied, found through the relation's position, and
                    ' given the row's edit flag. A synced row the host already holds therefore
                    ' goes out with whatever flag the row has, which can be None.
                    For Each wkTargetRelation In wkTargetRelationCollection2
                        ' DataIndex is a position in originalDevice's own user list, taken from
                        ' its working DeviceData, so originalDevice must be the device the
                        ' relation was built from, with its user order unchanged.
                        wkUserInfo = originalDevice.DeviceData.Authentication.UserCollection.Item(wkTargetRelation.DataIndex).Copy
                        ' The row's flag is stamped on a copy, so originalDevice's entry is not
                        ' changed.
                        wkUserInfo.EditFlag = memberUser.EditFlag

                        ret.DeviceData.Authentication.UserCollection.Add(wkUserInfo)
                    Next
                ElseIf wkIsSync AndAlso wkTargetRelationCollection2.Count = 0 Then
                    ' A synced row this host does not hold becomes an Insert of a copy of the row.
                    ' The auth data flagged for insert then depends on the host's baseline auth
                    ' settings.
                    wkUserInfo = memberUser.Copy
                    wkUserInfo.EditFlag = CEnumDefine.EEditFlag.Insert

                    ' On a biometric host, a device type of "Au102" uses AuthDataBio2 and
                    ' BioEditFlag2. Any other type uses AuthDataBio and stamps "Au101". Empty bio
                    ' data leaves UserAuthData untouched, but the user is still added as Insert.
                    If originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        If originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType = "Au102" Then
                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataBio2) = False Then
                                wkUserInfo.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                                wkUserInfo.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                                wkUserInfo.UserAuthData.BiometricAuthDeviceType = "Au102"
                                wkUserInfo.UserAuthData.BioEditFlag2 = CEnumDefine.EEditFlag.Insert
                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                            End If
                        Else
                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataBio) = False Then
                                wkUserInfo.UserAuthData.DeviceAuthMethod = "BiometricAuth"
                                wkUserInfo.UserAuthData.AuthDataType = DataObjectV30B.Device.UserAuth.Parameter.CUserAuthData.AuthDataTypeEnum.Biometric
                                wkUserInfo.UserAuthData.BiometricAuthDeviceType = "Au101"
                                wkUserInfo.UserAuthData.BioEditFlag = CEnumDefine.EEditFlag.Insert
                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                            End If
                        End If

                    ElseIf Not originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.NoUse AndAlso Not originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.Biometric Then
                        ' founded records whether the primary or secondary card type matched, and
                        ' decides whether the next fallback runs. A NoUse host skips this whole
                        ' block, so no auth data is flagged.
                        Dim founded As Boolean

                        founded = False
                        ' Each case flags the matching data only when that card type's string is
                        ' non-empty. Each sets DeviceAuthMethod "CardAuth", the type's own edit
                        ' flag, and UserAuthData.EditFlag to Insert.
                        Select Case originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMifare) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFelica) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataHid) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataSsfc) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Cam
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFcfCam) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Gen
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFcf) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataLegicPid) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.LegicPidEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMifarePid) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.MifarePidEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataHidiClass) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFelicaPrivate) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataOther) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.ExtraCardEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMultiple) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.MultipleEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                            Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataAndroid) = False Then
                                    founded = True
                                    wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                    wkUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Insert
                                    wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                End If
                        End Select

                        ' Example: primary type Felica, AuthDataFelica empty, AuthDataMifare set
                        ' and AuthDataType2 Mifare. The first Select flags nothing, and this one
                        ' sets MifareEditFlag.
                        If founded = False Then
                            ' Only Mifare and Android are checked for the secondary type; any
                            ' other AuthDataType2 adds nothing.
                            Select Case originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType2
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                    If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMifare) = False Then
                                        wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                        founded = True
                                        wkUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Insert
                                        wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                    End If
                                Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                    If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataAndroid) = False Then
                                        wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                        founded = True
                                        wkUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Insert
                                        wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                    End If
                            End Select
                        End If

                        ' The enabled-card list is tried last, and only when neither the primary
                        ' nor the secondary type had data.
                        If founded = False Then
                            If originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
                                Dim wkEnableCardType As DataObjectV30B.Device.AdminSetting.Permanent.Parameter.CEnableCardType
                                Dim wkAuthDataType As DataObjectV30B.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum

                                ' This is reset before the loop and reassigned at the top of every
                                ' pass, so no value carries between card types.
                                wkAuthDataType = Nothing

                                ' Unlike the two Selects above, this loop does not stop at a
                                ' match. Every enabled card type with data gets flagged.
                                For Each wkEnableCardType In originalDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                                    ' A card type string that GetAuthDataType does not recognise
                                    ' becomes NoUse, which matches no case below.
                                    wkAuthDataType = GetAuthDataType(wkEnableCardType.CardType)

                                    Select Case wkAuthDataType
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Mifare
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMifare) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.MifareEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Felica
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFelica) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.FelicaEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Hid
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataHid) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.HidEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataSsfc) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.SsfcEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Cam
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFcfCam) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.Fcf_CamEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Gen
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFcf) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.Fcf_GenEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataLegicPid) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.LegicPidEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMifarePid) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.MifarePidEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataHidiClass) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.HidiClassEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataFelicaPrivate) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.FelicaPrivateEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataOther) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.ExtraCardEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Multiple
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataMultiple) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.MultipleEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                        Case CAuthDeviceSetting.AuthDataTypeEnum.Android
                                            If String.IsNullOrEmpty(wkUserInfo.UserAuthData.AuthDataAndroid) = False Then
                                                wkUserInfo.UserAuthData.DeviceAuthMethod = "CardAuth"
                                                wkUserInfo.UserAuthData.AndroidEditFlag = CEnumDefine.EEditFlag.Insert
                                                wkUserInfo.UserAuthData.EditFlag = CEnumDefine.EEditFlag.Insert
                                            End If
                                    End Select
                                Next
                            End If
                        End If
                    End If
                    ' Added even when no auth data matched; in that case only the user-level
                    ' EditFlag is Insert.
                    ret.DeviceData.Authentication.UserCollection.Add(wkUserInfo)
                End If
            ElseIf memberUser.EditFlag = CEnumDefine.EEditFlag.Insert Then
                ret.DeviceData.Authentication.UserCollection.Add(memberUser)
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Compares case-insensitively by upper-casing both sides, and tests the exact names in order
    ''' before the substring test. Examples: "felica" gives Felica, "FcfGeneral" gives Fcf_Gen, and
    ''' any name containing "extracardtype" gives ExtraCardType. A Nothing input throws on ToUpper.
    ''' </summary>
    Protected Shared Function GetAuthDataType(ByVal sInputCardType As String) As CAuthDeviceSetting.AuthDataTypeEnum
        Dim retDataType As CAuthDeviceSetting.AuthDataTypeEnum

        ' NoUse is returned when no name matches.
        retDataType = CAuthDeviceSetting.AuthDataTypeEnum.NoUse

        ' Multiple Card Type search.
        If (sInputCardType.ToUpper = "Felica".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Felica
        ElseIf (sInputCardType.ToUpper = "Mifare".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Mifare
        ElseIf (sInputCardType.ToUpper = "Hid".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Hid
        ElseIf (sInputCardType.ToUpper = "FcfGeneral".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Gen
        ElseIf (sInputCardType.ToUpper = "FcfCampus".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Fcf_Cam
        ElseIf (sInputCardType.ToUpper = "Ssfc".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Ssfc
        ElseIf (sInputCardType.ToUpper = "MifarePid".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.MifarePid
        ElseIf (sInputCardType.ToUpper = "LegicPid".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.LegicPid
        ElseIf (sInputCardType.ToUpper = "HidIClass".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.HidIClass
        ElseIf (sInputCardType.ToUpper = "FelicaPrivate".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.FelicaPrivate
        ElseIf (sInputCardType.ToUpper = "Multiple".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Multiple
        ElseIf (sInputCardType.ToUpper = "Android".ToUpper) Then
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.Android
        ElseIf (sInputCardType.ToUpper.Contains("ExtraCardType".ToUpper)) Then
            ' Reached only after every exact name failed, so a name such as "MifarePid" can never
            ' be read as ExtraCardType.
            retDataType = CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType
        End If

        Return retDataType
    End Function

    ''' <summary>
    ''' Builds a per-run log folder path under the user's local application data. The folder ends in
    ''' "Maintenance_" plus a 14-digit local timestamp and a trailing backslash. Only the path
    ''' string is made; no folder is created, and two calls within the same second return the same
    ''' path.
    ''' </summary>
    Public Shared Function GetLogFolder() As String
        Dim sLogFolder As String
        Dim localSubFolder As String

        localSubFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        localSubFolder += "\" + "DRADEVIO" + "\" + "PSDA"
        ' GetTimeStamp is called here with no parentheses, which VB allows for a call without
        ' arguments.
        sLogFolder = String.Format("{0}\Data\Log\Maintenance_{1}\", localSubFolder, GetTimeStamp)

        Return sLogFolder
    End Function

    ''' <summary>
    ''' Produces year, month, day, hour, minute and second run together with no separators. Every
    ''' part but the year is zero-padded to two digits.
    ''' </summary>
    Private Shared Function GetTimeStamp() As String
        ' DateTime.Now is read once, so all six parts come from the same instant and cannot
        ' straddle a minute or hour change.
        Dim nowdatetime As DateTime = DateTime.Now
        Dim timeStamp_ As String()

        ' ReDim with upper bound 5 gives six elements, indices 0 to 5, one per time part.
        ReDim timeStamp_(5)
        timeStamp_(0) = nowdatetime.Year.ToString
        timeStamp_(1) = nowdatetime.Month.ToString.PadLeft(2, "0"c)
        timeStamp_(2) = nowdatetime.Day.ToString.PadLeft(2, "0"c)
        timeStamp_(3) = nowdatetime.Hour.ToString.PadLeft(2, "0"c)
        timeStamp_(4) = nowdatetime.Minute.ToString.PadLeft(2, "0"c)
        timeStamp_(5) = nowdatetime.Second.ToString.PadLeft(2, "0"c)

        Return String.Concat(timeStamp_)
    End Function

    ''' <summary>
    ''' Removes row dataIndex from the working rows, the baseline rows and all four parallel lists
    ''' together, which keeps every list aligned. Rows after it shift down by one, so any row index
    ''' held elsewhere must be adjusted. Track rows are not touched.
    ''' </summary>
    Public Shared Sub UserRemoveAt(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer)
        MaintenanceDevice.DeviceData.Authentication.UserCollection.RemoveAt(dataIndex)
        MaintenanceDevice.DeviceDataB02.Authentication.UserCollection.RemoveAt(dataIndex)
        MaintenanceDevice.TargetDeviceCollection.RemoveAt(dataIndex)
        MaintenanceDevice.DataSelected.RemoveAt(dataIndex)
        MaintenanceDevice.DataSync.RemoveAt(dataIndex)
        MaintenanceDevice.TargetRelationListList.RemoveAt(dataIndex)
    End Sub

    ''' <summary>
    ''' Counts synced rows whose relation collection does not report containing hostAddress; these
    ''' are the rows that MakeWriteUserDevice turns into inserts for that host. Rows with DataSync
    ''' False are never counted, whatever their edit flag.
    ''' </summary>
    Public Shared Function GetCountAppendUser(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim ret As Integer
        Dim wkSync As Boolean

        ret = 0
        For memberIndex = 0 To MaintenanceDevice.DataSync.Count - 1 Step 1
            wkSync = MaintenanceDevice.DataSync.Item(memberIndex)
            If wkSync Then
                targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(memberIndex)
                ' Contains is given the host address string directly; the match rule lives in
                ' CTargetRelationCollection.
                If targetRelationCollection.Contains(hostAddress) = False Then
                    ret += 1
                End If
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Counts working rows flagged Delete whose relations include hostAddress. Each row counts once
    ''' even when the host holds that name more than once.
    ''' </summary>
    Public Shared Function GetCountDeleteUser(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkUser As DataObjectV30B.Device.UserAuth.CUserInfo
        Dim ret As Integer

        ret = 0
        ' Reads flags from DeviceData, the working rows, so a delete that UndoUserList has already
        ' reverted is not counted.
        For memberIndex = 0 To MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1 Step 1
            wkUser = MaintenanceDevice.DeviceData.Authentication.UserCollection.Item(memberIndex)
            If wkUser.EditFlag = CEnumDefine.EEditFlag.Delete Then
                targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(memberIndex)
                If targetRelationCollection.Contains(hostAddress) Then
                    ret += 1
                End If
            End If
        Next
        Return ret
    End Function

    ''' <summary>
    ''' Counts each Modify row at most once per host, using the working flags in DeviceData rather
    ''' than the baseline.
    ''' </summary>
    Public Shared Function GetCountUpdateUser(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
        ' Follows the same pattern as GetCountDeleteUser, with Modify in place of Delete.
        Dim targetRelationCollection As CTargetRelationCollection
        Dim memberIndex As Integer
        Dim wkUser As DataObjectV30B.Device.UserAuth.CUserInfo
        Dim ret As Integer

        ret = 0
        For memberIndex = 0 To MaintenanceDevice.DeviceData.Authentication.UserCollection.Count - 1 Step 1
            wkUser = MaintenanceDevice.DeviceData.Authentication.UserCollection.Item(memberIndex)
            If wkUser.EditFlag = CEnumDefine.EEditFlag.Modify Then
                targetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(memberIndex)
                If targetRelationCollection.Contains(hostAddress) Then
                    ret += 1
                End If
            End If
        Next
        Return ret
    End Function


    ''' <summary>
    ''' Copies five limit settings from the template onto the target. Each is copied with Copy, so
    ''' the two users share none of those objects. The user's name, auth data and edit flag are left
    ''' unchanged.
    ''' </summary>
    Public Shared Sub ApplyTemplate(ByVal targetUser As DataObjectV30B.Device.UserAuth.CUserInfo, ByVal templateUser As DataObjectV30B.Device.UserAuth.CUserInfo)
        targetUser.AuthUserSetting.FunctionLimit = templateUser.AuthUserSetting.FunctionLimit.Copy
        targetUser.AuthUserSetting.BwPrint = templateUser.AuthUserSetting.BwPrint.Copy
        targetUser.AuthUserSetting.ColorPrint = templateUser.AuthUserSetting.ColorPrint.Copy
        targetUser.AuthUserSetting.ColorSend = templateUser.AuthUserSetting.ColorSend.Copy
        targetUser.AuthUserSetting.TotalPrint = templateUser.AuthUserSetting.TotalPrint.Copy
    End Sub

    ''' <summary>
    ''' Returns one management entry per device, in _DeviceList order, using the same NoVLAN/VLAN1
    ''' versus VLAN2 split as GetMaintenanceData. A device with no matching entry contributes
    ''' Nothing, so positions still line up with _DeviceList.
    ''' </summary>
    Public Shared Function GetTargetDeviceManagementListforHost(ByVal _DeviceList As CDeviceList, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection
        Dim tmpDeviceManagementInfoList As New CDeviceManagementInfoCollection

        For Each _wkDevice As DataObjectV30B.CDevice In _DeviceList
            If _wkDevice.TypeOfOperation.Equals(CDevice.VLANCase.NoVLAN) Or _wkDevice.TypeOfOperation.Equals(CDevice.VLANCase.VLAN1) Then
                tmpDeviceManagementInfoList.Add(getTargetDevice(_wkDevice.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.VLAN1))
            Else
                tmpDeviceManagementInfoList.Add(getTargetDevice(_wkDevice.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.VLAN2))
            End If
        Next
        Return tmpDeviceManagementInfoList
    End Function

End Class
End Namespace

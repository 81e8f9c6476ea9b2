' Groups the external certificate entries read from many devices into one maintenance record that
' has one slot per distinct certificate key, and moves edits between those slots and the devices.
' GetMaintenanceData builds the slots from each device's as-loaded data (DeviceDataB02). For each
' slot it records which device index and entry index each member came from, and every later method
' reads those relations, so the device list passed in must keep the same order. The get, set and
' undo methods copy entries between a slot and its devices' working data (DeviceData).
' MakeWriteExCertInfoDevice picks what to send to one device, and the count methods tally adds,
' deletes and updates per host. Six lists on the maintenance record are indexed by slot and must
' stay the same length.
Imports psaPluginCommon
Imports Sdk2ComLib
Imports DRADEVIO.bt.psa.v3

Namespace Library
    Public Class CMaintenanceDataUtility


        Private Const A3_MAJOR As Int16 = 6
        Private Const A3_MINOR As Int16 = 3
        Private Const A4_MAJOR As Int16 = 51
        Private Const A4_MINOR As Int16 = 0

        ''' <summary>
        ''' 管理データ上に保持する値の生成
        ''' </summary>
        ''' <param name="_DeviceManagementInfoCollection">ターゲット情報</param>
        ''' <param name="_DeviceList">DeviceList</param>
        ''' <returns>外部証明書管理の値</returns>
        ''' <remarks></remarks>
        Public Shared Function GetMaintenanceData(ByVal _DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection,
                                                  ByVal _DeviceList As DataObjectV30B.CDeviceList) As MaintenanceData.CMaintenanceDevice
            ' Key and value are the same GetKeyString text. SortedList keeps keys ordered, so a
            ' key's slot number is its sorted position. For example, if key "B" is found before
            ' key "A", then A is slot 0 and B is slot 1.
            Dim HashListFromExCertNumber As New SortedList ' key:OverviewValue cert

            ' create certificate hash
            Dim key As String
            Dim extfind As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
            For Each _Device As DataObjectV30B.CDevice In _DeviceList
                For Each extfind In _Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList
                    ' set key
                    key = extfind.GetKeyString
                    ' Entries that share a key, on one device or across devices, collapse into one
                    ' slot.
                    If Not HashListFromExCertNumber.ContainsKey(key) Then
                        HashListFromExCertNumber.Add(key, key)
                    End If
                Next
            Next
            ' create maintenanceData
            Dim _MaintenanceDevice As New MaintenanceData.CMaintenanceDevice
            ' The certificate list is replaced with an empty one, so it holds only the
            ' placeholders added below.
            _MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList = New DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList
            _MaintenanceDevice.TargetDeviceCollection = New MaintenanceData.CTargetDeviceCollection
            ' Each pass appends one element to every per-slot list, so index ii means the same
            ' slot in all of them; DataSelected and DataSync start False.
            For ii As Integer = 0 To HashListFromExCertNumber.Count - 1
                _MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Add(New DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo)
                _MaintenanceDevice.TargetDeviceCollection.Add(New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection)
                _MaintenanceDevice.TargetRelationListList.Add(New MaintenanceData.CTargetRelationCollection)
                _MaintenanceDevice.DataSelected.Add(False)
                _MaintenanceDevice.DataSync.Add(False)
            Next

            Dim Device As DataObjectV30B.CDevice
            Dim listIndex As Integer
            Dim targetDevice As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            Dim ExCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
            ' The second pass fills the slots. Example: device 0 holds keys A and B, and device 1
            ' holds B. Slot 0 (A) gets relation (host0, 0, 0), and slot 1 (B) gets (host0, 0, 1)
            ' and (host1, 1, 0), with both hosts' management infos added to slot 1's target
            ' collection.
            For ii As Integer = 0 To _DeviceList.Count - 1
                Device = _DeviceList.Item(ii)
                ' This is Nothing when no management info has this host address, and that Nothing
                ' is then added to the slot's target collection as it is.
                targetDevice = getTargetDevice(Device.HostAddress, _DeviceManagementInfoCollection)

                For jj As Integer = 0 To Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1
                    ExCertInfo = Device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(jj)
                    Dim Security = Device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                    ' The Security setting is copied again for every entry, so the record ends up
                    ' with a copy from the last device, in list order, that has at least one
                    ' certificate entry.
                    _MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security = Security.Copy()
                    key = ExCertInfo.GetKeyString

                    ' The key is always found, because the first pass added every key from these
                    ' same lists.
                    listIndex = HashListFromExCertNumber.IndexOfKey(key)
                    '編集状態設定なしなので
                    ExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NoEdit
                    ' The input device's own entry is changed to NoEdit, and that same object is
                    ' placed in the slot. When several devices share a key, the slot ends up
                    ' holding the entry of the last one visited.
                    _MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(CInt(listIndex)) = ExCertInfo
                    _MaintenanceDevice.TargetDeviceCollection.Item(CInt(listIndex)).Add(targetDevice)
                    ' DeviceIndex ii and DataIndex jj are positions in _DeviceList and in that
                    ' device's certificate list; all the methods below index back into the lists
                    ' with them.
                    _MaintenanceDevice.TargetRelationListList.Item(CInt(listIndex)).Add(New MaintenanceData.CTargetRelation(Device.HostAddress, CInt(ii), CInt(jj)))
                Next
            Next

            'Set Committed Info
            _MaintenanceDevice.DeviceData = _MaintenanceDevice.DeviceDataB02.Copy()

            ' In the returned record, DeviceDataB02 is the as-loaded baseline that
            ' UndoExCertInfoList restores from, and DeviceData starts as its copy and receives
            ' edits.
            Return _MaintenanceDevice
        End Function
        ''' <summary>
        ''' 該当するAddressのtargetDeviceを返す
        ''' </summary>
        ''' <param name="hostAddress"></param>
        ''' <param name="_DeviceManagementInfoCollection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Shared Function getTargetDevice(ByVal hostAddress As String, ByVal _DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection) As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo
            ' A linear scan that returns the first management info whose HostAddress equals
            ' hostAddress exactly (case-sensitive String.Equals), or Nothing when none does.
            ' hostAddress must not be Nothing.
            For Each _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo In _DeviceManagementInfoCollection
                If hostAddress.Equals(_DeviceManagementInfo.HostAddress) Then
                    Return _DeviceManagementInfo
                End If
            Next
            Return Nothing
        End Function

        Public Shared Function GetTargetDeviceManagmentInfoList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection) As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection
            ' Builds the management infos for slot dataIndex in relation order by looking up each
            ' relation's host again. A host with two entries under the slot's key appears twice,
            ' and an unmatched host adds Nothing.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            Dim _TargetRelation As MaintenanceData.CTargetRelation

            Dim _ExeCollection As New v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfoCollection

            For Each _TargetRelation In _RelationList
                _ExeCollection.Add(getTargetDevice(_TargetRelation.HostAddress, _DeviceManagementInfoCollection))
            Next
            Return _ExeCollection
        End Function

        Public Shared Function GetTargetDeviceList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal DeviceList As DataObjectV30B.CDeviceList) As DataObjectV30B.CDeviceList

            ' DeviceIndex is a position in the list given to GetMaintenanceData, so DeviceList
            ' must be that list or one in the same order. The result has one device per relation,
            ' repeats included.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            Dim _TargetRelation As MaintenanceData.CTargetRelation
            Dim _ExeDeviceList As New DataObjectV30B.CDeviceList

            For Each _TargetRelation In _RelationList
                _ExeDeviceList.Add(DeviceList(_TargetRelation.DeviceIndex))
            Next

            Return _ExeDeviceList

        End Function

        '機種依存なのか？
        Public Shared Function GetExCertInfoList(ByVal deviceList As DataObjectV30B.CDeviceList, ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal dataIndex As Integer) As DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList

            Dim ExCertInfoList As New DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList
            ' Returns each related device's entry from its working DeviceData, in relation order.
            ' The result lines up item for item with the relation list, which SetExCertInfoList
            ' relies on.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For ii As Integer = 0 To _RelationList.Count - 1
                Dim TargetRelation As MaintenanceData.CTargetRelation = _RelationList.Item(ii)
                ExCertInfoList.Add(deviceList.Item(TargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(TargetRelation.DataIndex))
            Next
            Return ExCertInfoList
        End Function


        '機種依存なのか？
        Public Shared Function GetOriginalExCertInfoList(ByVal deviceList As DataObjectV30B.CDeviceList,
                                       ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal dataIndex As Integer) As DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList

            Dim ExCertInfoList As New DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList
            ' Same walk as GetExCertInfoList, but it reads each device's as-loaded DeviceDataB02
            ' entry instead of the working one.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For ii As Integer = 0 To _RelationList.Count - 1
                Dim TargetRelation As MaintenanceData.CTargetRelation = _RelationList.Item(ii)
                ExCertInfoList.Add(deviceList.Item(TargetRelation.DeviceIndex).DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(TargetRelation.DataIndex))
            Next
            Return ExCertInfoList
        End Function

        '機種依存なのか？
        Public Shared Sub UndoExCertInfoList(ByVal deviceList As DataObjectV30B.CDeviceList,
                                             ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal dataIndex As Integer)
            ' Each related device's working entry is replaced by a copy of its as-loaded entry,
            ' and then the slot itself is reset the same way. This undoes edits for this one slot
            ' only.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For ii As Integer = 0 To _RelationList.Count - 1
                Dim TargetRelation As MaintenanceData.CTargetRelation = _RelationList.Item(ii)
                deviceList.Item(TargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(TargetRelation.DataIndex) = deviceList.Item(TargetRelation.DeviceIndex).DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(TargetRelation.DataIndex).Copy
            Next
            MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(dataIndex) = MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(dataIndex).Copy
        End Sub

        '機種依存なのか？
        Public Shared Sub SetExCertInfoList(ByVal deviceList As DataObjectV30B.CDeviceList,
                                            ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice,
                                            ByVal dataIndex As Integer, ByVal updateExCertInfoList As DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList)

            ' updateExCertInfoList must hold at least one item per relation, in relation order,
            ' such as an edited result of GetExCertInfoList; item ii goes to relation ii's device
            ' entry. Only the devices' working data changes; the slot's own entries and DataSync
            ' are left unchanged.
            Dim _RelationList As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For ii As Integer = 0 To _RelationList.Count - 1
                Dim TargetRelation As MaintenanceData.CTargetRelation = _RelationList.Item(ii)
                'Update Committed info
                deviceList.Item(TargetRelation.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(TargetRelation.DataIndex) = updateExCertInfoList.Item(ii)
            Next

        End Sub

        ''' <summary>
        ''' Builds a device holding only the entries to write to originalDevice. Unsynced entries
        ''' flagged NoEdit (as loaded) are left out.
        ''' </summary>
        Public Shared Function MakeWriteExCertInfoDevice(ByVal originalDevice As DataObjectV30B.CDevice, ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice) As DataObjectV30B.CDevice
            ' The result carries only this host address and a fresh certificate list, and each
            ' maintenance slot adds zero or more entries to it.
            Dim CommitFlag As Boolean
            Dim ResultDevice As New DataObjectV30B.CDevice
            Dim HostAddress As String = originalDevice.HostAddress

            ResultDevice.HostAddress = HostAddress
            ResultDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList = New DataObjectV30B.Device.AdminSetting.CExternalCertificateInfoList
            Dim _TempExCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
            For ii As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1
                _TempExCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(ii)
                ' A set DataSync(ii) marks the slot to be pushed to every device, including
                ' devices whose relations lack it.
                CommitFlag = MaintenanceDevice.DataSync(ii)

                '機種４
                '第三世代はCertificate Typeで設定されたものは対象にならない
                If originalDevice.IsOverPoseidon AndAlso originalDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False AndAlso Not "Root".Equals(_TempExCertInfo.CertType) Then
                    Continue For
                End If
                ' A set DataSync(ii) means the slot is sent to this device even when its flag is
                ' NoEdit.
                If _TempExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete _
                    OrElse _TempExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NONE _
                    OrElse CommitFlag = True Then

                    ' These are the relations of this slot that belong to this host. There is more
                    ' than one when the device had several entries sharing the key, and none when
                    ' the device never had it.
                    Dim _Relation As MaintenanceData.CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(ii)
                    Dim _SelectRelationList As MaintenanceData.CTargetRelationCollection = _Relation.ItemByHostAddress(HostAddress)
                    Dim _TempExCertInfoReal As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
                    '削除されている外部証明書の場合
                    If (_SelectRelationList.Count > 0) Then
                        For Each _TargetRelation As MaintenanceData.CTargetRelation In _SelectRelationList
                            ' The entry sent is a copy of the device's own as-loaded entry at its
                            ' recorded position, carrying the slot's flag, not the slot's content.
                            ' For example, a slot flagged Delete whose host entry sits at
                            ' DataIndex 2 yields a copy of entry 2 flagged Delete.
                            _TempExCertInfoReal = originalDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Item(_TargetRelation.DataIndex).Copy
                            _TempExCertInfoReal.EditFlag = _TempExCertInfo.EditFlag
                            ResultDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(_TempExCertInfoReal)
                        Next
                    Else
                        'HostAddressが一致せず、Commitされている場合するはずだが
                        If CommitFlag = True AndAlso _SelectRelationList.Count = 0 Then
                            '新しU30507に追加すべき外部証明書の場合
                            _TempExCertInfoReal = _TempExCertInfo.Copy
                            ' A synced slot that this device lacks is sent as a copy of the slot
                            ' entry flagged CheckAppend, whatever the slot's own flag was.
                            _TempExCertInfoReal.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.CheckAppend
                            ResultDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(_TempExCertInfoReal)
                        End If
                    End If

                ElseIf _TempExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.CheckAppend Then
                    ' An unsynced CheckAppend slot is added as the same object, not a copy, for
                    ' any device this is called with, without checking relations. Unsynced slots
                    ' with any other flag add nothing.
                    ResultDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(_TempExCertInfo)
                End If
            Next

            Return ResultDevice
        End Function

        ''' <summary>
        ''' Builds a log folder path under the user's local application data, ending in a backslash.
        ''' The folder is not created here, and two calls in the same second return the same path.
        ''' </summary>
        Public Shared Function GetLogFolder() As String
            Dim result As String
            Dim directory As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            directory = directory & "\SYVOZA JALNEVO\PSDA"
            result = String.Format("{0}\Data\Log\Certificate_{1}\", directory, GetTimeStamp)
            Return result
        End Function

        ''' <summary>
        ''' Local time written as the year followed by two-digit month, day, 24-hour hour, minute
        ''' and second, with no separators, so folder names sort in time order.
        ''' </summary>
        Private Shared Function GetTimeStamp() As String
            Dim currentTime As DateTime = DateTime.Now()
            Dim aryTS(5) As String
            aryTS(0) = currentTime.Year().ToString()
            aryTS(1) = currentTime.Month().ToString().PadLeft(2, "0")
            aryTS(2) = currentTime.Day().ToString().PadLeft(2, "0")
            aryTS(3) = currentTime.Hour().ToString().PadLeft(2, "0")
            aryTS(4) = currentTime.Minute().ToString().PadLeft(2, "0")
            aryTS(5) = currentTime.Second().ToString().PadLeft(2, "0")

            Return String.Concat(aryTS)
        End Function


        '機種依存なのか？
        Public Shared Sub UserRemoveAt(ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal dataIndex As Integer)
            ' Removes slot dataIndex from all six per-slot lists together so they stay aligned.
            ' Later slots shift down by one, so any saved slot index above dataIndex points at a
            ' different slot afterwards. Device-side entries and relation DataIndex values are
            ' unchanged.
            MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.RemoveAt(dataIndex)
            MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.RemoveAt(dataIndex)
            MaintenanceDevice.TargetDeviceCollection.RemoveAt(dataIndex)
            MaintenanceDevice.DataSelected.RemoveAt(dataIndex)
            MaintenanceDevice.DataSync.RemoveAt(dataIndex)
            MaintenanceDevice.TargetRelationListList.RemoveAt(dataIndex) '<-New Add
        End Sub

        ''' <summary>
        ''' Counts each synced slot once when its relation list's Contains check on this host
        ''' address is False. These match the CheckAppend case of MakeWriteExCertInfoDevice, counted
        ''' before that method's Root-only skip.
        ''' </summary>
        Public Shared Function GetCountAppendExCert(ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal hostAddress As String) As Integer
            Dim result As Integer = 0
            Dim _RelationList As MaintenanceData.CTargetRelationCollection
            'AddとDeleteのカウント

            For ii As Integer = 0 To MaintenanceDevice.DataSync.Count - 1
                If (MaintenanceDevice.DataSync.Item(ii) = True) Then
                    _RelationList = MaintenanceDevice.TargetRelationListList.Item(ii)
                    If _RelationList.Contains(hostAddress) = False Then
                        result += 1
                    End If
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' Example: a Delete slot in which this host had two entries under the key adds 2. The
        ''' flags are read from the working DeviceData, not from the as-loaded baseline.
        ''' </summary>
        Public Shared Function GetCountDeleteExCert(ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal hostAddress As String) As Integer
            Dim result As Integer = 0
            Dim _RelationList As MaintenanceData.CTargetRelationCollection
            'AddとDeleteのカウント

            For ii As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

                Dim _ExCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
                _ExCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(ii)
                ' Only slots flagged Delete (the page's delete) count, each adding this host's relation count.
                If _ExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.Delete Then
                    _RelationList = MaintenanceDevice.TargetRelationListList.Item(ii)
                    result += _RelationList.GetCount(hostAddress)
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' These NONE slots are the ones MakeWriteExCertInfoDevice sends to each related host as
        ''' copies of that host's as-loaded entries.
        ''' </summary>
        Public Shared Function GetCountUpdateExCert(ByVal MaintenanceDevice As MaintenanceData.CMaintenanceDevice, ByVal hostAddress As String) As Integer
            Dim result As Integer = 0
            Dim _RelationList As MaintenanceData.CTargetRelationCollection
            'AddとDeleteのカウント

            For ii As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

                Dim _ExCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
                _ExCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(ii)
                ' NONE, not NoEdit, is counted as an update, because every entry is set to
                ' NoEdit on load.
                If _ExCertInfo.EditFlag = DataObjectV30B.Device.Common.CEnumDefine.EEditFlag.NONE Then
                    _RelationList = MaintenanceDevice.TargetRelationListList.Item(ii)
                    result += _RelationList.GetCount(hostAddress)
                End If
            Next
            Return result
        End Function

    End Class
End Namespace

' Merges the address abbreviation entries of many devices into one maintenance record with one row
' per distinct key string, then maps edits on that record back to each device. GetMaintenanceData
' builds the merged rows and, for each row, a list of relations that hold the host, the device
' position, the entry position and the network. Every later method reaches device entries through
' those relations, so the device list and its collections must keep their order between calls. The
' record keeps six lists indexed by row: working entries, baseline entries, management info,
' relations, selected flags and sync flags. UserRemoveAt trims all six together,
' MakeWriteAbbrDevice builds the per-device write payload from the row flags, and the GetCount
' methods count the kinds of entries that payload writes.
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Address
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData


Namespace Wizard.abbr
    Public Class CMaintenanceDataUtility

#Region "Methods"

        ''' <summary>
        ''' (異常なし)
        ''' </summary>
        Public Shared Function GetMaintenanceData( _
            ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, _
            ByVal _DeviceList As CDeviceList) As CMaintenanceDevice

            ' Built fresh and returned. Its baseline row slots end up holding the devices' own
            ' entry objects, while its working collection is a copy made at the end.
            Dim m_MaintenanceData As CMaintenanceDevice

            ' Each key maps to itself. SortedList keeps keys ordered by the default comparer, so a
            ' key's IndexOfKey position is its merged row number. Example: one device with keys K2
            ' and K1 and another with K1 and K3 give rows K1=0, K2=1 and K3=2.
            Dim AbbrList As New SortedList
            Dim keyStr As String

            ' The first pass only collects distinct keys. NONE, NW1 and BOTH devices contribute
            ' their normal collection, and NW2 and BOTH devices contribute their VLAN collection,
            ' so a BOTH device contributes both.
            For Each Dev As CDevice In _DeviceList
                '端末いじる系
                If Dev.TypeOfOperation.Equals(CDevice.VLANCase.NONE) Or _
                    Dev.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or _
                    Dev.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                    For Each abbr As CAbbr In Dev.DeviceDataB02.Address.AbbrCollection
                        keyStr = abbr.GetKeyString()
                        ' SortedList.Add throws on an existing key, so a key already seen on
                        ' another device or network is skipped here.
                        If AbbrList.ContainsKey(keyStr) = False Then
                            AbbrList.Add(keyStr, keyStr)
                        End If
                    Next
                End If

                If Dev.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or _
                    Dev.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then

                    For Each abbr As CAbbr In Dev.DeviceDataB02.Address.AbbrCollectionVLAN
                        keyStr = abbr.GetKeyString()
                        If AbbrList.ContainsKey(keyStr) = False Then
                            AbbrList.Add(keyStr, keyStr)
                        End If
                    Next
                End If
            Next

            m_MaintenanceData = New CMaintenanceDevice

            m_MaintenanceData.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection

            m_MaintenanceData.TargetDeviceCollection = New CTargetDeviceCollection
            ' Adds one placeholder per distinct key to each of the five row-indexed lists, so rows
            ' can be assigned by sorted index in the second pass. With no keys at all, every list
            ' stays empty and the method returns an empty record.
            For i As Integer = 0 To AbbrList.Count - 1
                m_MaintenanceData.DeviceDataB02.Address.AbbrCollection.Add(New CAbbr)
                m_MaintenanceData.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
                m_MaintenanceData.TargetRelationListList.Add(New CTargetRelationCollection)
                ' Selected and sync flags start False for every row. MakeWriteAbbrDevice and the
                ' append counts read DataSync by the same row index.
                m_MaintenanceData.DataSelected.Add(False)
                m_MaintenanceData.DataSync.Add(False)
            Next

            ' An indexed loop is used because i is stored in each relation as the device position.
            ' Later methods look devices up by that number, so the list must not be reordered or
            ' shortened afterwards.
            For i As Integer = 0 To _DeviceList.Count - 1
                Dim Dev As CDevice = _DeviceList.Item(i)
                '端末いじる系
                If Dev.TypeOfOperation.Equals(CDevice.VLANCase.NONE) Or _
                    Dev.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or _
                    Dev.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then

                    ' One lookup per device and network. The same info object is added to every
                    ' row the device holds, and a Nothing result from getTargetDevice is added as
                    ' it is.
                    Dim DevMngInfo As CDeviceManagementInfo = getTargetDevice(Dev.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW1)

                    For j As Integer = 0 To Dev.DeviceDataB02.Address.AbbrCollection.Count - 1
                        Dim abbr As CAbbr = Dev.DeviceDataB02.Address.AbbrCollection.Item(j)
                        keyStr = abbr.GetKeyString()
                        ' IndexOfKey finds the key because the first pass read this collection
                        ' under the same operation conditions.
                        Dim m_index As Integer = AbbrList.IndexOfKey(keyStr)
                        ' The flag is set on the device's baseline entry before DeviceData is
                        ' copied from DeviceDataB02. Both the baseline and the working set
                        ' therefore start as NoEdit.
                        abbr.EditFlag = CEnumDefine.EEditFlag.NoEdit
                        ' Slot assignment is last writer wins. When several devices share a key,
                        ' the row keeps the entry of the last device in list order, and a BOTH
                        ' device's VLAN entry is written after its normal one.
                        m_MaintenanceData.DeviceDataB02.Address.AbbrCollection(m_index) = abbr
                        m_MaintenanceData.TargetDeviceCollection(m_index).Add(DevMngInfo)
                        ' Records host, device position i, entry position j within AbbrCollection,
                        ' and NW1. Example: device 0 (NW1) with K2 at 0 and K1 at 1, and device 1
                        ' (BOTH) with K1 at 0 and VLAN K3 at 0, give row 0 the relations (0,1,NW1)
                        ' and (1,0,NW1), row 1 the relation (0,0,NW1), and row 2 the relation
                        ' (1,0,NW2).
                        m_MaintenanceData.TargetRelationListList.Item(m_index).Add(New CTargetRelation(Dev.HostAddress, i, j, CDevice.VLANCase.NW1))
                    Next
                Else
                    ' The Else branch covers NW2 devices, whose entries live in AbbrCollectionVLAN
                    ' and are matched to NW2 management info.
                    Dim DevMngInfo As CDeviceManagementInfo = getTargetDevice(Dev.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW2)
                    For j As Integer = 0 To Dev.DeviceDataB02.Address.AbbrCollectionVLAN.Count - 1
                        Dim abbr As CAbbr = Dev.DeviceDataB02.Address.AbbrCollectionVLAN.Item(j)
                        keyStr = abbr.GetKeyString()
                        Dim m_index As Integer = AbbrList.IndexOfKey(keyStr)
                        abbr.EditFlag = CEnumDefine.EEditFlag.NoEdit
                        m_MaintenanceData.DeviceDataB02.Address.AbbrCollection(m_index) = abbr
                        m_MaintenanceData.TargetDeviceCollection(m_index).Add(DevMngInfo)
                        m_MaintenanceData.TargetRelationListList.Item(m_index).Add(New CTargetRelation(Dev.HostAddress, i, j, CDevice.VLANCase.NW2))
                    Next
                End If
                ' BOTH devices already took the normal-collection branch above, so their VLAN
                ' entries are merged here. Here j counts within AbbrCollectionVLAN, and a key
                ' present in both collections gives the row two relations for the same host.
                If Dev.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then

                    Dim DevMngInfo As CDeviceManagementInfo = getTargetDevice(Dev.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW2)
                    For j As Integer = 0 To Dev.DeviceDataB02.Address.AbbrCollectionVLAN.Count - 1
                        Dim abbr As CAbbr = Dev.DeviceDataB02.Address.AbbrCollectionVLAN.Item(j)
                        keyStr = abbr.GetKeyString()
                        Dim m_index As Integer = AbbrList.IndexOfKey(keyStr)
                        abbr.EditFlag = CEnumDefine.EEditFlag.NoEdit
                        m_MaintenanceData.DeviceDataB02.Address.AbbrCollection(m_index) = abbr
                        m_MaintenanceData.TargetDeviceCollection(m_index).Add(DevMngInfo)
                        m_MaintenanceData.TargetRelationListList.Item(m_index).Add(New CTargetRelation(Dev.HostAddress, i, j, CDevice.VLANCase.NW2))
                    Next
                End If

            Next

            'ディープコピー
            m_MaintenanceData.DeviceData = m_MaintenanceData.DeviceDataB02.Copy


            Return m_MaintenanceData

        End Function

        ''' <summary>
        ''' Scans linearly and returns the first entry whose host address equals hostAddress and
        ''' whose network text fits. NONE accepts "-", NW1 accepts "-" or "NW1", and NW2 accepts
        ''' only "NW2". A BOTH request never matches, and when a host has both "-" and "NW1"
        ''' entries, collection order decides which one an NW1 request gets.
        ''' </summary>
        Private Shared Function getTargetDevice(ByVal hostAddress As String, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal typeOfNetwork As CDevice.VLANCase) As CDeviceManagementInfo

            For Each DevMngInfo As CDeviceManagementInfo In _DeviceManagementInfoCollection
                If hostAddress.Equals(DevMngInfo.HostAddress) Then
                    If typeOfNetwork.Equals(CDevice.VLANCase.NONE) AndAlso DevMngInfo.TypeOfNetwork.Equals("-") Then
                        Return DevMngInfo
                    ElseIf typeOfNetwork.Equals(CDevice.VLANCase.NW1) AndAlso DevMngInfo.TypeOfNetwork.Equals("-") Then
                        Return DevMngInfo
                    ElseIf typeOfNetwork.Equals(CDevice.VLANCase.NW1) AndAlso DevMngInfo.TypeOfNetwork.Equals("NW1") Then
                        Return DevMngInfo
                    ElseIf typeOfNetwork.Equals(CDevice.VLANCase.NW2) AndAlso DevMngInfo.TypeOfNetwork.Equals("NW2") Then
                        Return DevMngInfo
                    End If
                End If
            Next

            ' Returns Nothing when no entry fits; callers in this class add the result to their
            ' collections without checking.
            Return Nothing
        End Function

        '(異常なし)
        Public Shared Function GetTargetDeviceManagmentInfoList( _
            ByVal dataIndex As Integer, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) _
            As CDeviceManagementInfoCollection

            ' dataIndex is a merged row number. Each relation is resolved again against the given
            ' collection, so the result follows relation order and holds one entry, possibly
            ' Nothing, per relation.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            Dim devList As New CDeviceManagementInfoCollection

            For Each targetRelation As CTargetRelation In targetRelationList
                devList.Add(getTargetDevice(targetRelation.HostAddress, _DeviceManagementInfoCollection, targetRelation.TypeOfNetwork))
            Next

            Return devList
        End Function

        Public Shared Function GetTargetDeviceList( _
            ByVal dataIndex As Integer, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal DeviceList As CDeviceList) As CDeviceList
            ' Devices are taken by their stored position, so a device with several relations on
            ' this row appears more than once. For example, a BOTH device holding the key on both
            ' networks appears twice.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)
            Dim devList As New CDeviceList

            For Each targetRelation As CTargetRelation In targetRelationList
                devList.Add(DeviceList.Item(targetRelation.DeviceIndex))
            Next

            Return devList
        End Function

        Public Shared Function GetAbbrList( _
            ByVal deviceList As CDeviceList, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal dataIndex As Integer, _
            Optional ByVal NormalIndexLimit As Integer = 0) As Device.Address.CAbbrCollection

            Dim returnAbbrList As New Device.Address.CAbbrCollection
            ' Returns the devices' working entries themselves, not copies, one per relation in
            ' relation order. NW1 relations read AbbrCollection, any other network reads
            ' AbbrCollectionVLAN, and both use the stored entry position.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For i As Integer = 0 To targetRelationList.Count - 1
                Dim targetRelation As CTargetRelation = targetRelationList.Item(i)
                If targetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollection.Item(targetRelation.DataIndex))
                Else
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex))
                End If

            Next

            Return returnAbbrList
        End Function

        Public Shared Function GetOriginalAbbrList( _
            ByVal deviceList As CDeviceList, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal dataIndex As Integer, _
            Optional ByVal NormalIndexLimit As Integer = 0) As Device.Address.CAbbrCollection

            Dim returnAbbrList As New Device.Address.CAbbrCollection
            ' Walks the relations the same way as GetAbbrList but reads each device's baseline
            ' DeviceDataB02. GetMaintenanceData set those baseline entries to NoEdit, and some of
            ' them are also referenced by the merged baseline row.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For i As Integer = 0 To targetRelationList.Count - 1
                Dim targetRelation As CTargetRelation = targetRelationList.Item(i)
                If targetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollection.Item(targetRelation.DataIndex))
                Else
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex))
                End If

            Next

            Return returnAbbrList
        End Function

        Public Shared Function GetOriginalAbbrListFull( _
            ByVal deviceList As CDeviceList, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal dataIndex As Integer, _
            Optional ByVal NormalIndexLimit As Integer = 0) As Device.Address.CAbbrCollection

            Dim returnAbbrList As New Device.Address.CAbbrCollection
            ' The body matches GetOriginalAbbrList: one baseline entry per relation, in relation
            ' order.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For i As Integer = 0 To targetRelationList.Count - 1
                Dim targetRelation As CTargetRelation = targetRelationList.Item(i)
                If targetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollection.Item(targetRelation.DataIndex))
                Else
                    returnAbbrList.Add(deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex))
                End If

            Next

            Return returnAbbrList
        End Function

        '(異常なし)
        Public Shared Sub UndoAbbrList( _
            ByVal deviceList As CDeviceList, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal dataIndex As Integer, _
            Optional ByVal NormalIndexLimit As Integer = 0)

            ' Resets only the device entries named by this row's relations. Each working entry
            ' gets a fresh Copy of its baseline entry, so edits made to it afterwards do not reach
            ' the baseline.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For i As Integer = 0 To targetRelationList.Count - 1
                Dim targetRelation As CTargetRelation = targetRelationList.Item(i)
                If targetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                    deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollection.Item(targetRelation.DataIndex) = _
                        deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollection.Item(targetRelation.DataIndex).Copy
                Else
                    deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex) = _
                        deviceList.Item(targetRelation.DeviceIndex).DeviceDataB02.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex).Copy
                End If
            Next

            ' The merged working row is also replaced by a Copy of the merged baseline row at the
            ' same index, so the row shown for dataIndex matches its baseline again.
            MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(dataIndex) = MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.Item(dataIndex).Copy()

        End Sub

        '(異常なし)
        Public Shared Sub SetAbbrList( _
            ByVal deviceList As CDeviceList, _
            ByVal MaintenanceDevice As CMaintenanceDevice, _
            ByVal dataIndex As Integer, _
            ByVal updateAbbrList As Device.Address.CAbbrCollection, _
            Optional ByVal NormalIndexLimit As Integer = 0)

            ' updateAbbrList is read by position: item i goes to relation i. It must follow
            ' GetAbbrList order and hold at least as many items as the row has relations. Entries
            ' are stored as given, not copied, so the device and the caller share the same
            ' objects.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            For i As Integer = 0 To targetRelationList.Count - 1
                Dim targetRelation As CTargetRelation = targetRelationList.Item(i)
                If targetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                    deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollection.Item(targetRelation.DataIndex) = updateAbbrList.Item(i)
                Else
                    deviceList.Item(targetRelation.DeviceIndex).DeviceData.Address.AbbrCollectionVLAN.Item(targetRelation.DataIndex) = updateAbbrList.Item(i)
                End If
            Next
        End Sub

        '(異常なし)
        Public Shared Function MakeWriteAbbrDevice( _
            ByVal originalDevice As CDevice, _
            ByVal MaintenanceDevice As CMaintenanceDevice) As CDevice

            ' The result is a write payload: it carries the host address and only the entries
            ' chosen below.
            Dim newDevice As New CDevice

            Dim HostAddress As String = originalDevice.HostAddress
            newDevice.HostAddress = HostAddress
            newDevice.DeviceData.Address.AbbrCollection = New CAbbrCollection
            If originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or _
                originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                ' The VLAN collection is created only for NW2 and BOTH devices, and every add to
                ' it below repeats that operation check.
                newDevice.DeviceData.Address.AbbrCollectionVLAN = New CAbbrCollection
            End If

            ' Walks the merged working rows. Row i's sync flag and relations sit at the same index
            ' i in DataSync and TargetRelationListList.
            For i As Integer = 0 To MaintenanceDevice.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbr As CAbbr = MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(i)

                Dim Sync As Boolean = MaintenanceDevice.DataSync.Item(i)
                ' Deleted, modified and synced rows are written per device. A host that holds the row
                ' gets its own entry back; a synced host that lacks it gets a copy of the merged
                ' entry.
                If abbr.EditFlag = CEnumDefine.EEditFlag.Delete OrElse _
                    abbr.EditFlag = CEnumDefine.EEditFlag.Modify OrElse _
                    Sync = True Then

                    Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(i)
                    ' The row's relations list every device holding the key. Only this host's
                    ' relations decide whether the host writes its own entries or receives the
                    ' merged one.
                    Dim targetRelationListLookUpHost As CTargetRelationCollection = targetRelationList.ItemByHostAddress(HostAddress)
                    If targetRelationListLookUpHost.Count > 0 Then
                        For Each TargetRelation As CTargetRelation In targetRelationListLookUpHost
                            If TargetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW1) Then
                                If originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NONE) Or _
                                    originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or _
                                    originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                                    ' The content comes from the device's own working entry at the
                                    ' stored position, which is where SetAbbrList writes; only the
                                    ' flag is taken from the merged row.
                                    Dim newAbbr As CAbbr = originalDevice.DeviceData.Address.AbbrCollection.Item(TargetRelation.DataIndex).Copy
                                    newAbbr.EditFlag = abbr.EditFlag
                                    newDevice.DeviceData.Address.AbbrCollection.Add(newAbbr)
                                End If
                            ElseIf TargetRelation.TypeOfNetwork.Equals(CDevice.VLANCase.NW2) AndAlso _
                                    (abbr.SendConfiguration.AddressInfo.SendMode.Equals("Email") Or _
                                    abbr.SendConfiguration.AddressInfo.SendMode.Equals("Smb")) Then
                                ' NW2 relations are written only when the merged row's send mode
                                ' is Email or Smb. Rows with other modes stay out of the VLAN
                                ' payload.
                                If originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or _
                                    originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                                    Dim newAbbr As CAbbr = originalDevice.DeviceData.Address.AbbrCollectionVLAN.Item(TargetRelation.DataIndex).Copy
                                    newAbbr.EditFlag = abbr.EditFlag
                                    newDevice.DeviceData.Address.AbbrCollectionVLAN.Add(newAbbr)
                                End If
                            End If
                        Next
                    ElseIf Sync AndAlso targetRelationListLookUpHost.Count = 0 Then

                        ' For a synced row with no relation for this host, the merged row is
                        ' copied and flagged Wizard_Updated once per network the device covers.
                        ' The VLAN copy follows the same Email-or-Smb rule.
                        If originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NONE) Or _
                            originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or _
                            originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then
                            Dim newAbbr As CAbbr = abbr.Copy
                            newAbbr.EditFlag = CEnumDefine.EEditFlag.Wizard_Updated
                            newDevice.DeviceData.Address.AbbrCollection.Add(newAbbr)
                        End If
                        If (originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or _
                            originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH)) AndAlso _
                            (abbr.SendConfiguration.AddressInfo.SendMode.Equals("Email") Or _
                            abbr.SendConfiguration.AddressInfo.SendMode.Equals("Smb")) Then

                            Dim newAbbr As CAbbr = abbr.Copy
                            newAbbr.EditFlag = CEnumDefine.EEditFlag.Wizard_Updated
                            newDevice.DeviceData.Address.AbbrCollectionVLAN.Add(newAbbr)
                        End If
                    End If
                ElseIf abbr.EditFlag = CEnumDefine.EEditFlag.Append Then
                    ' Appended rows go to every device whose operation covers the network,
                    ' whether or not this host has a relation for the row. The merged object
                    ' itself is added, not a copy.
                    If originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NONE) OrElse _
                        originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Or _
                        originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then

                        ' Example: for a BOTH device, an Append row with send mode Email puts the
                        ' same object in both collections, while with any other mode only the
                        ' normal collection gets it.
                        newDevice.DeviceData.Address.AbbrCollection.Add(abbr)
                    End If

                    If (originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Or _
                        originalDevice.TypeOfOperation.Equals(CDevice.VLANCase.BOTH)) AndAlso _
                        (abbr.SendConfiguration.AddressInfo.SendMode.Equals("Email") Or _
                        abbr.SendConfiguration.AddressInfo.SendMode.Equals("Smb")) Then

                        newDevice.DeviceData.Address.AbbrCollectionVLAN.Add(abbr)
                    End If
                End If
            Next

            ' Rows that are not synced and are flagged neither Delete, Modify nor Append, such as
            ' NoEdit rows, contribute nothing to the payload.
            Return newDevice

        End Function

        ''' <summary>
        ''' Builds a path under LocalApplicationData, adding the fixed subfolders, a Maintenance_
        ''' folder named with the timestamp, and a trailing backslash. Each call reads the clock
        ''' again, so a run that needs one folder must keep the returned string. This code only
        ''' builds the string and does not create the folder.
        ''' </summary>
        Public Shared Function GetLogFolder() As String
            Dim LogFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
            LogFolder = LogFolder + "\DRADEVIO\PSDA"
            Dim FullPath As String = String.Format("{0}\Data\Log\Maintenance_{1}\", LogFolder, GetTimeStamp)
            Return FullPath
        End Function

        Private Shared Function GetTimeStamp() As String
            ' Uses local time, written as the year followed by month, day, hour (0 to 23), minute
            ' and second, each padded to two digits with no separators. For example, a month of 3
            ' becomes 03.
            Dim m_time As DateTime = DateTime.Now
            Return String.Concat(New String() { _
            m_time.Year.ToString, _
             m_time.Month.ToString.PadLeft(2, "0"c), _
            m_time.Day.ToString.PadLeft(2, "0"c), _
            m_time.Hour.ToString.PadLeft(2, "0"c), _
             m_time.Minute.ToString.PadLeft(2, "0"c), _
             m_time.Second.ToString.PadLeft(2, "0"c)})

        End Function

        ''' <summary>
        ''' Removes row dataIndex from all six row-indexed lists at once, keeping them aligned.
        ''' Later rows shift down by one, so any row index a caller holds beyond dataIndex points at
        ''' a different row afterwards. The device collections and the positions stored in other
        ''' rows' relations are not touched.
        ''' </summary>
        Public Shared Sub UserRemoveAt(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer)
            MaintenanceDevice.DeviceData.Address.AbbrCollection.RemoveAt(dataIndex)
            MaintenanceDevice.DeviceDataB02.Address.AbbrCollection.RemoveAt(dataIndex)
            MaintenanceDevice.TargetDeviceCollection.RemoveAt(dataIndex)
            MaintenanceDevice.DataSelected.RemoveAt(dataIndex)
            MaintenanceDevice.DataSync.RemoveAt(dataIndex)
            MaintenanceDevice.TargetRelationListList.RemoveAt(dataIndex)
        End Sub

        ''' <summary>
        ''' Counts synced rows on which this host and network have no relation, which are the rows
        ''' MakeWriteAbbrDevice adds as Wizard_Updated copies. Example: DataSync values True, False,
        ''' True, with the host related only on row 0, give 1.
        ''' </summary>
        Public Shared Function GetCountAppendAbbr(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String, ByVal typeOfNetwork As CDevice.VLANCase) As Integer

            Dim FullCount As Integer = 0
            For i As Integer = 0 To MaintenanceDevice.DataSync.Count - 1
                If MaintenanceDevice.DataSync.Item(i) = True Then
                    Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(i)
                    If targetRelationList.Contains(hostAddress, typeOfNetwork) = False Then
                        FullCount += 1
                    End If
                End If
            Next
            Return FullCount

        End Function

        ''' <summary>
        ''' Computes the same count as GetCountAppendAbbr, then for NW2 only subtracts Append rows
        ''' whose send mode is neither Email nor Smb. Example: three synced unrelated rows and one
        ''' Append row with another mode give 2, while an NW1 query returns the plain count.
        ''' </summary>
        Public Shared Function GetCountAppendAbbrVLAN(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String, ByVal typeOfNetwork As CDevice.VLANCase) As Integer

            Dim FullCount As Integer = 0
            Dim AddCount As Integer = 0
            For i As Integer = 0 To MaintenanceDevice.DataSync.Count - 1
                If MaintenanceDevice.DataSync.Item(i) = True Then
                    Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(i)
                    If targetRelationList.Contains(hostAddress, typeOfNetwork) = False Then
                        FullCount += 1
                    End If
                End If
            Next

            ' On NW2, appended rows whose send mode is neither Email nor Smb are subtracted,
            ' because MakeWriteAbbrDevice never writes such rows to the VLAN collection.
            If FullCount > 0 AndAlso CDevice.VLANCase.NW2.Equals(typeOfNetwork) Then
                ' The subtraction scans every merged working row flagged Append, whether or not it
                ' is synced. It is skipped when the count is already 0.
                For j As Integer = 0 To MaintenanceDevice.DeviceData.Address.AbbrCollection.Count - 1
                    If CEnumDefine.EEditFlag.Append.Equals(MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(j).EditFlag) Then
                        If MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(j).SendConfiguration.AddressInfo.SendMode.Equals("Email") = False AndAlso _
                           MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(j).SendConfiguration.AddressInfo.SendMode.Equals("Smb") = False Then

                            AddCount += 1
                        End If
                    End If
                Next
            End If


            Return FullCount - AddCount

        End Function

        ''' <summary>
        ''' Counts relations for this host and network on rows flagged Delete. A device
        ''' holding the key in two entries counts twice.
        ''' </summary>
        Public Shared Function GetCountDeleteAbbr(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String, ByVal typeOfNetwork As CDevice.VLANCase) As Integer

            Dim FullCount As Integer = 0
            For i As Integer = 0 To MaintenanceDevice.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbr As CAbbr = MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(i)
                ' Row i's flag and its relations share index i, and for each Delete row the
                ' GetCount result for this host and network is added.
                If abbr.EditFlag = CEnumDefine.EEditFlag.Delete Then
                    Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(i)
                    FullCount += targetRelationList.GetCount(hostAddress, typeOfNetwork)
                End If
            Next
            Return FullCount

        End Function

        ''' <summary>
        ''' Counts rows flagged Modify as updates, once per relation for this host and network. This
        ''' matches MakeWriteAbbrDevice writing those rows back to each holding device.
        ''' </summary>
        Public Shared Function GetCountUpdateAbbr(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String, ByVal typeOfNetwork As CDevice.VLANCase) As Integer

            Dim FullCount As Integer = 0
            For i As Integer = 0 To MaintenanceDevice.DeviceData.Address.AbbrCollection.Count - 1
                Dim abbr As CAbbr = MaintenanceDevice.DeviceData.Address.AbbrCollection.Item(i)
                ' Only the Modify flag counts here. A row chosen by sync alone is written back by
                ' MakeWriteAbbrDevice for a related host but is not counted.
                If abbr.EditFlag = CEnumDefine.EEditFlag.Modify Then
                    Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(i)
                    FullCount += targetRelationList.GetCount(hostAddress, typeOfNetwork)
                End If
            Next
            Return FullCount

        End Function

        Public Shared Function GetTargetDeviceManagementList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection

            ' Performs the same lookup as GetTargetDeviceManagmentInfoList: one result per
            ' relation of row dataIndex, in relation order, and a result can be Nothing.
            Dim targetRelationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList.Item(dataIndex)
            Dim devList As New CDeviceManagementInfoCollection

            For Each targetRelation As CTargetRelation In targetRelationList
                devList.Add(getTargetDevice(targetRelation.HostAddress, _DeviceManagementInfoCollection, targetRelation.TypeOfNetwork))
            Next

            Return devList

        End Function

        Public Shared Function GetTargetDeviceManagementListforHost(ByVal _DeviceList As CDeviceList, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection

            Dim returnList As New CDeviceManagementInfoCollection

            ' Adds one management entry per device network. NONE and NW1 devices use the NW1
            ' lookup, which also accepts "-", NW2 devices use the NW2 lookup, and BOTH devices use
            ' both in that order. Example: devices A (NW1) and B (BOTH) give A-NW1, B-NW1 and
            ' B-NW2, and a failed lookup adds Nothing.
            For Each device As CDevice In _DeviceList
                If device.TypeOfOperation.Equals(CDevice.VLANCase.NONE) OrElse _
                    device.TypeOfOperation.Equals(CDevice.VLANCase.NW1) Then

                    returnList.Add(getTargetDevice(device.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW1))

                ElseIf device.TypeOfOperation.Equals(CDevice.VLANCase.NW2) Then

                    returnList.Add(getTargetDevice(device.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW2))

                ElseIf device.TypeOfOperation.Equals(CDevice.VLANCase.BOTH) Then

                    returnList.Add(getTargetDevice(device.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW1))
                    returnList.Add(getTargetDevice(device.HostAddress, _DeviceManagementInfoCollection, CDevice.VLANCase.NW2))

                End If
            Next

            Return returnList

        End Function

#End Region

    End Class

End Namespace

' Builds and maintains a bulk-edit view of external certificate entries gathered from several
' devices, grouping entries that share a key string into one row. GetMaintenanceData creates the
' rows as parallel lists on CMaintenanceDevice: entries, target devices, relations, and the
' selected and sync flags. These lists must keep the same length and order. Each relation records
' a host, the device's index in the device list and the entry's index in that device's list. The
' get, set and undo helpers follow those relations back into the device list, where DeviceDataB02
' holds the baseline and DeviceData the working copy. MakeWriteExCertInfoDevice and the count
' helpers then turn each row's flags into per-host write data.
Option Explicit On
Option Strict On

Imports DRADEVIO.bt.psa.PluginFunction.BulkConfigFileSetting.MaintenanceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.AdminSetting
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.Common
Imports DataObjectV30B = DRADEVIO.bt.psa.v3.DataObjectV30B

Namespace Library
''' <summary>
''' MaintenanceData関連ユーティリティークラス
''' </summary>
Public Class CMaintenanceDataUtility

    ''' <summary>
    ''' 一括設定用データの生成
    ''' </summary>
    ''' <param name="_DeviceManagementInfoCollection">デバイスリスト</param>
    ''' <param name="_DeviceList">一括設定データ生成対象デバイスリスト</param>
    ''' <returns>一括設定データ</returns>
    Public Shared Function GetMaintenanceData(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection,
                                              ByVal _DeviceList As CDeviceList) As CMaintenanceDevice

        '外部証明書情報のキー一覧を取得
        Dim codePasswordList As New SortedList()
        Dim keyString As String
        Dim exCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
        Dim device As CDevice

        ' Only the baseline lists in DeviceDataB02 are scanned. Duplicate keys, within one device
        ' or across devices, collapse to one key, and the SortedList keeps the keys sorted so that
        ' IndexOfKey later gives each key's row number. Example: device A with keys k2, k1 and
        ' device B with k1 yield row 0 for k1 and row 1 for k2.
        For Each device In _DeviceList
            For Each exCertInfo In device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList

                keyString = exCertInfo.GetKeyString
                If Not codePasswordList.ContainsKey(keyString) Then
                    codePasswordList.Add(keyString, keyString)
                End If

            Next
        Next

        Dim MaintenanceDevice As New CMaintenanceDevice

        '一括設定データの作成

        '外部証明書情報リストの作成
        MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList = New CExternalCertificateInfoList

        '対象機器のリスト
        MaintenanceDevice.TargetDeviceCollection = New CTargetDeviceCollection

        'キーごとに外部証明書情報と関連情報を用意する
        For index As Integer = 0 To codePasswordList.Count - 1
            ' Each row starts with a placeholder entry, an empty target collection, an empty
            ' relation collection and both flags False, so every parallel list has one slot per
            ' key before the fill loop below indexes into them.
            MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Add(New DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo())
            MaintenanceDevice.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection())
            MaintenanceDevice.TargetRelationListList.Add(New CTargetRelationCollection())
            MaintenanceDevice.DataSelected.Add(False)
            MaintenanceDevice.DataSync.Add(False)
        Next

        Dim passwordIndex As Integer

        'デバイスのセキュリティ情報
        Dim security As DataObjectV30B.Device.AdminSetting.Permanent.CSecurity

        Dim deviceManagementInfo As CDeviceManagementInfo

        ' Index-based loops are used because deviceIndex and index are stored in each relation,
        ' and later helpers use them to reach back into this same device list. Continuing the
        ' example, row 0 receives relations (A,0,1) and (B,1,0), and row 1 receives (A,0,0).
        For deviceIndex As Integer = 0 To _DeviceList.Count - 1
            device = _DeviceList(deviceIndex)
            ' Nothing comes back when no management info has this host address, and that Nothing
            ' is still added to the row's target collection below.
            deviceManagementInfo = getTargetDevice(device.HostAddress, _DeviceManagementInfoCollection)
            For index As Integer = 0 To device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1
                exCertInfo = device.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(index)

                '機器のセキュリティ情報を取得
                security = device.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security
                'デバイス毎に1つのセキュリティー情報を持たせる
                MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security = security.Copy()

                '外部証明書情報のキーを取得
                keyString = exCertInfo.GetKeyString
                ' The security setting was just overwritten for this entry, so the result holds
                ' the security of the last device in list order that has any entry. The key is
                ' always found here, because every key was collected from these same baseline
                ' lists in the first pass.
                passwordIndex = codePasswordList.IndexOfKey(keyString)

                exCertInfo.EditFlag = CEnumDefine.EEditFlag.NoEdit
                ' The device's own entry object is marked NoEdit and replaces the placeholder.
                ' When several devices share a key, the entry of the last of them stays as the
                ' row's representative.
                MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(passwordIndex) = exCertInfo

                ' One target and one relation are added per entry, so a device holding two entries
                ' with the same key appears twice in the row.
                MaintenanceDevice.TargetDeviceCollection(passwordIndex).Add(deviceManagementInfo)
                MaintenanceDevice.TargetRelationListList(passwordIndex).Add(New CTargetRelation(device.HostAddress,
                                                                                                deviceIndex,
                                                                                                index))
            Next
        Next

        ' DeviceDataB02 now serves as the row baseline and DeviceData as the editable working
        ' copy. UndoExCertInfoList restores a row from the first into the second.
        MaintenanceDevice.DeviceData = MaintenanceDevice.DeviceDataB02.Copy

        Return MaintenanceDevice

    End Function

    ''' <summary>
    ''' ホストアドレスをもとに_DeviceManagementInfoCollectionからデバイスを取得
    ''' </summary>
    ''' <param name="hostAddress">ホストアドレス</param>
    ''' <param name="_DeviceManagementInfoCollection">デバイスリスト</param>
    ''' <returns>デバイス</returns>
    Private Shared Function getTargetDevice(ByVal hostAddress As String,
                                            ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfo
        Dim deviceManagementInfo As CDeviceManagementInfo

        ' Linear scan that returns the first match by case-sensitive ordinal String.Equals.
        ' hostAddress must not be Nothing, because Equals is called on it.
        For Each deviceManagementInfo In _DeviceManagementInfoCollection
            If hostAddress.Equals(deviceManagementInfo.HostAddress) Then
                getTargetDevice = deviceManagementInfo
                Exit Function
            End If
        Next

        ' No match yields Nothing, which the callers in this class add to their result collections
        ' unchanged.
        Return Nothing
    End Function

    ''' <summary>
    ''' 一括設定データのindex行目の外部証明書情報が設定されている機器一覧を取得
    ''' </summary>
    ''' <param name="dataIndex">一括設定データのindex</param>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="_DeviceManagementInfoCollection">デバイスリスト</param>
    ''' <returns>機器一覧</returns>
    Public Shared Function GetTargetDeviceManagmentInfoList(ByVal dataIndex As Integer,
                                                    ByVal MaintenanceDevice As CMaintenanceDevice,
                                                    ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) _
                                                    As CDeviceManagementInfoCollection

        ' dataIndex must be a valid row. The result has one item per relation, in relation order,
        ' so a host with several entries in the row appears several times, and a host without
        ' management info appears as Nothing.
        Dim telationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

        Dim temp As New CDeviceManagementInfoCollection
        Dim target As CTargetRelation
        For Each target In telationList
            temp.Add(getTargetDevice(target.HostAddress, _DeviceManagementInfoCollection))
        Next
        Return temp
    End Function
    ''' <summary>
    ''' 一括設定データのindex行目の外部証明書情報が設定されている機器リストを取得
    ''' </summary>
    ''' <param name="dataIndex">一括設定データのindex</param>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="DeviceList">デバイスリスト</param>
    ''' <returns>デバイスリスト</returns>
    Public Shared Function GetTargetDeviceList(ByVal dataIndex As Integer,
                                               ByVal MaintenanceDevice As CMaintenanceDevice,
                                               ByVal DeviceList As CDeviceList) As CDeviceList

        Dim telationList As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

        Dim temp As New CDeviceList
        Dim target As CTargetRelation
        For Each target In telationList
            ' DeviceIndex is a position in the device list passed to GetMaintenanceData, so
            ' DeviceList must be that same list, in the same order.
            temp.Add(DeviceList(target.DeviceIndex))
        Next
        Return temp
    End Function
    ''' <summary>
    ''' DeviceListからdataIndex行目の機器に関連づけられた外部証明書情報を取得
    ''' </summary>
    Public Shared Function GetExCertInfoList(ByVal deviceList As CDeviceList,
                                             ByVal MaintenanceDevice As CMaintenanceDevice,
                                             ByVal dataIndex As Integer) As CExternalCertificateInfoList
        Dim telationList As CTargetRelationCollection
        Dim exCertInfoList As New CExternalCertificateInfoList
        telationList = MaintenanceDevice.TargetRelationListList(dataIndex)
        Dim target As CTargetRelation
        For i As Integer = 0 To telationList.Count - 1
            target = telationList.Item(i)
            ' DataIndex was taken from the baseline list in DeviceDataB02 but is used here against
            ' the working DeviceData list, so both lists of a device must keep the same order and
            ' length. The returned order is the relation order that SetExCertInfoList relies on.
            exCertInfoList.Add(deviceList(target.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(target.DataIndex))
        Next
        Return exCertInfoList
    End Function

    ''' <summary>
    ''' DeviceListからdataIndex行目の機器に関連づけられた変更前の外部証明書情報を取得
    ''' </summary>
    Public Shared Function GetOriginalExCertInfoList(ByVal deviceList As CDeviceList,
                                             ByVal MaintenanceDevice As CMaintenanceDevice,
                                             ByVal dataIndex As Integer) As CExternalCertificateInfoList
        Dim telationList As CTargetRelationCollection
        Dim exCertInfoList As New CExternalCertificateInfoList
        telationList = MaintenanceDevice.TargetRelationListList(dataIndex)
        Dim target As CTargetRelation
        For i As Integer = 0 To telationList.Count - 1
            target = telationList.Item(i)
            ' Same walk as GetExCertInfoList, but it reads the baseline entries in DeviceDataB02.
            exCertInfoList.Add(deviceList.Item(target.DeviceIndex).DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(target.DataIndex))
        Next
        Return exCertInfoList
    End Function

    ''' <summary>
    ''' DeviceListを変更前の状態にもどす
    ''' </summary>
    Public Shared Sub UndoExCertInfoList(ByVal deviceList As CDeviceList,
                                             ByVal MaintenanceDevice As CMaintenanceDevice,
                                             ByVal dataIndex As Integer)
        'DeviceListからdataIndex行目の機器に関連づけられた外部証明書情報を取得し、変更前の状態にもどす
        Dim telationList As CTargetRelationCollection
        telationList = MaintenanceDevice.TargetRelationListList(dataIndex)
        Dim target As CTargetRelation
        For i As Integer = 0 To telationList.Count - 1
            target = telationList.Item(i)
            ' Each working entry is replaced by the result of Copy on its baseline entry, not by
            ' the baseline object itself.
            deviceList(target.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(target.DataIndex) = deviceList(target.DeviceIndex).DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(target.DataIndex).Copy()
        Next
        'MaintenanceDeviceももどす
        MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex) = MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(dataIndex).Copy()

    End Sub
    ''' <summary>
    ''' deviceListに更新されたexCertInfoListをセット
    ''' </summary>
    Public Shared Sub SetExCertInfoList(ByVal deviceList As CDeviceList,
                                             ByVal MaintenanceDevice As CMaintenanceDevice,
                                             ByVal dataIndex As Integer,
                                             ByVal updateExCertInfoList As CExternalCertificateInfoList)
        'DeviceListからdataIndex行目の機器に関連づけられたexCertInfoをセット
        Dim telationList As CTargetRelationCollection
        telationList = MaintenanceDevice.TargetRelationListList(dataIndex)
        Dim target As CTargetRelation
        For i As Integer = 0 To telationList.Count - 1
            target = telationList.Item(i)
            ' Item i of updateExCertInfoList goes to the entry of relation i. The list must
            ' therefore be in the order GetExCertInfoList returned and hold at least as many items
            ' as the row has relations; extra items are ignored.
            deviceList(target.DeviceIndex).DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(target.DataIndex) = updateExCertInfoList(i)
        Next

    End Sub

    ''' <summary>
    ''' Write時に設定するデバイスを作成
    ''' </summary>
    ''' <param name="originalDevice">機器</param>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <returns>一括設定実行時に設定を行うデバイス</returns>
    Public Shared Function MakeWriteExCertInfoDevice(ByVal originalDevice As DataObjectV30B.CDevice,
                                             ByVal MaintenanceDevice As CMaintenanceDevice) As DataObjectV30B.CDevice

        ' The result is a new device that carries only the host address and the entries to write
        ' for that host, built row by row from the maintenance working data.
        Dim device As New DataObjectV30B.CDevice

        Dim hostAddress As String = originalDevice.HostAddress
        device.HostAddress = hostAddress

        device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList = New CExternalCertificateInfoList

        Dim targetRelationCollection As CTargetRelationCollection
        Dim targetRelationList As CTargetRelationCollection

        Dim eventLogExCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo

        ' A row that is NoEdit and not synced adds nothing. So does a Delete or Update row that is
        ' not synced and has no entry for this host.
        For idx As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

            Dim syncFlag As Boolean

            '一括設定時の外部証明書情報を取得する。
            eventLogExCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(idx)
            syncFlag = MaintenanceDevice.DataSync(idx)

            ' For Delete, Update or synced rows, each entry this host holds under the row is
            ' written as a copy carrying the row's flag: the edited entry for Update rows, the
            ' unedited baseline otherwise. A synced row with NoEdit passes NoEdit through.
            If eventLogExCertInfo.EditFlag = CEnumDefine.EEditFlag.Delete _
            OrElse eventLogExCertInfo.EditFlag = CEnumDefine.EEditFlag.Update _
            OrElse syncFlag = True Then

                targetRelationCollection = MaintenanceDevice.TargetRelationListList(idx)
                targetRelationList = targetRelationCollection.ItemByHostAddress(hostAddress)

                If targetRelationList.Count > 0 Then
                    Dim targetRelation As CTargetRelation
                    For Each targetRelation In targetRelationList
                        Dim newEventLogExCertInfo = originalDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList(targetRelation.DataIndex).Copy()
                        If eventLogExCertInfo.EditFlag = CEnumDefine.EEditFlag.Update Then
                            ' Update rows take the host's edited working entry, while Delete rows
                            ' and synced rows take the baseline entry. Example: an Update row
                            ' where this host holds two entries adds two copies, both flagged
                            ' Update.
                            newEventLogExCertInfo = originalDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList(targetRelation.DataIndex).Copy()
                        End If
                        newEventLogExCertInfo.EditFlag = eventLogExCertInfo.EditFlag
                        device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(newEventLogExCertInfo)
                    Next

                ElseIf syncFlag = True AndAlso targetRelationList.Count = 0 Then
                    ' A synced row that this host does not hold at all is added as a copy of the
                    ' row entry flagged Append.
                    Dim newEventLogExCertInfo = eventLogExCertInfo.Copy()
                    newEventLogExCertInfo.EditFlag = CEnumDefine.EEditFlag.Append
                    device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(newEventLogExCertInfo)
                End If
            ElseIf eventLogExCertInfo.EditFlag = CEnumDefine.EEditFlag.Append Then
                ' An unsynced Append row is added as the row's own entry object, not a copy, and
                ' it is added in the same way for every host passed in.
                device.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Add(eventLogExCertInfo)
            End If
        Next

        Return device

    End Function

    ''' <summary>
    ''' ログフォルダ取得
    ''' </summary>
    ''' <returns>ログフォルダのパス</returns>
    Public Shared Function GetLogFolder() As String

        ' A fixed subfolder is appended, then Data\Log\ConfigSetting_ with the timestamp and a
        ' trailing backslash. The folder is only named here, not created.
        Dim localAppDataPath As String = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
        localAppDataPath += "\DRADEVIO\PSDA"
        Dim logFolder As String = String.Format("{0}\Data\Log\ConfigSetting_{1}\", localAppDataPath, GetTimeStamp())

        Return logFolder
    End Function

    ''' <summary>
    ''' タイムスタンプを作成
    ''' </summary>
    ''' <returns>タイムスタンプ</returns>
    Private Shared Function GetTimeStamp() As String

        ' The components are joined with no separators: the year unpadded, the rest padded to two
        ' digits. For example, 9:05:03 gives 090503 for the time part, and a four-digit year gives
        ' 14 characters in all. It uses local time with one-second resolution, so two calls in the
        ' same second give the same folder name.
        Dim currentTime As DateTime = DateTime.Now
        Dim dateArray(5) As String

        dateArray(0) = currentTime.Year.ToString
        dateArray(1) = currentTime.Month.ToString.PadLeft(2, "0"c)
        dateArray(2) = currentTime.Day.ToString.PadLeft(2, "0"c)
        dateArray(3) = currentTime.Hour.ToString.PadLeft(2, "0"c)
        dateArray(4) = currentTime.Minute.ToString.PadLeft(2, "0"c)
        dateArray(5) = currentTime.Second.ToString.PadLeft(2, "0"c)

        Return String.Concat(dateArray)

    End Function

    ''' <summary>
    ''' ListBoxで削除する要素の情報をdataIndex情報を用いて消去する
    ''' dataIndexを用いてMaintenanceDeviceの情報を消去する
    ''' </summary>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="dataIndex">一括設定データのインデックス</param>
    Public Shared Sub UserRemoveAt(ByVal MaintenanceDevice As CMaintenanceDevice,
                                   ByVal dataIndex As Integer)

        'ListBoxで選択された行をもとにMaintenanceDeviceを更新
        MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.RemoveAt(dataIndex)
        ' All six parallel row lists lose the same index, so they stay aligned. Rows after
        ' dataIndex shift down by one, so any row index a caller kept for them now refers to the
        ' next row.
        MaintenanceDevice.DeviceDataB02.DeviceAdminSetting.ExternalCertificateInfoList.RemoveAt(dataIndex)
        MaintenanceDevice.TargetDeviceCollection.RemoveAt(dataIndex)
        MaintenanceDevice.DataSelected.RemoveAt(dataIndex)
        MaintenanceDevice.DataSync.RemoveAt(dataIndex)
        MaintenanceDevice.TargetRelationListList.RemoveAt(dataIndex)
    End Sub

    ''' <summary>
    ''' 追加される外部証明書情報の数を取得する
    ''' </summary>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="hostAddress">ホストアドレス</param>
    Public Shared Function GetCountAppendExCert(ByVal MaintenanceDevice As CMaintenanceDevice,
                                                ByVal hostAddress As String) As Integer
        Dim appendCount As Integer = 0
        Dim targetRelationList As CTargetRelationCollection

        ' Counts synced rows whose relation collection does not contain this host, one per row
        ' whatever the entry count. Unsynced Append rows are not counted.
        For index As Integer = 0 To MaintenanceDevice.DataSync.Count - 1
            If MaintenanceDevice.DataSync.Item(index) = True Then
                targetRelationList = MaintenanceDevice.TargetRelationListList.Item(index)
                If targetRelationList.Contains(hostAddress) = False Then
                    appendCount += 1
                End If
            End If
        Next
        Return appendCount
    End Function

    ''' <summary>
    ''' 削除される外部証明書情報の数を取得する
    ''' </summary>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="hostAddress">ホストアドレス</param>
    Public Shared Function GetCountDeleteExCert(ByVal MaintenanceDevice As CMaintenanceDevice,
                                               ByVal hostAddress As String) As Integer
        Dim deleteCount As Integer = 0
        Dim exCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
        Dim targetRelationList As CTargetRelationCollection

        For index As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

            exCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(index)
            If exCertInfo.EditFlag = CEnumDefine.EEditFlag.Delete Then
                targetRelationList = MaintenanceDevice.TargetRelationListList.Item(index)
                ' Counts per entry: GetCount adds the number of this host's relations in each
                ' Delete row, so a host holding two entries in one such row adds 2. Sync flags are
                ' not checked.
                deleteCount += targetRelationList.GetCount(hostAddress)
            End If
        Next
        Return deleteCount
    End Function

    ''' <summary>
    ''' 更新される外部証明書情報の数を取得する
    ''' </summary>
    ''' <param name="MaintenanceDevice">一括設定データ</param>
    ''' <param name="hostAddress">ホストアドレス</param>
    Public Shared Function GetCountUpdateExCert(ByVal MaintenanceDevice As CMaintenanceDevice,
                                               ByVal hostAddress As String) As Integer
        Dim updateCount As Integer = 0
        Dim exCertInfo As DataObjectV30B.Device.AdminSetting.ExternalCertificateInfo.CExternalCertificateInfo
        Dim targetRelationList As CTargetRelationCollection

        For index As Integer = 0 To MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Count - 1

            exCertInfo = MaintenanceDevice.DeviceData.DeviceAdminSetting.ExternalCertificateInfoList.Item(index)
            ' Same per-entry counting as GetCountDeleteExCert, applied to rows flagged Update.
            If exCertInfo.EditFlag = CEnumDefine.EEditFlag.Update Then
                targetRelationList = MaintenanceDevice.TargetRelationListList.Item(index)
                updateCount += targetRelationList.GetCount(hostAddress)
            End If
        Next
        Return updateCount

    End Function

End Class
End Namespace

' Builds and maintains a bulk-maintenance model for the track settings of many devices.
' GetMaintenanceData groups every loaded track by name, or by password when asked, into one entry
' per distinct key. The other methods then work on that model by entry index. Each index addresses
' six parallel lists on CMaintenanceDevice: working tracks in DeviceData, loaded tracks in
' DeviceDataB02, target infos, relations, DataSelected and DataSync. These lists must grow and
' shrink together. Each CTargetRelation records a host, the device's position in the device list
' and the track's position on that device, so the list passed later must keep the same order.
Imports DRADEVIO.bt.psa.v3.DataObjectV30B.Device.UserAuth
Imports DRADEVIO.bt.psa.v3.DataObjectV30B
Imports DRADEVIO.bt.psa.PluginFunction.BulkMaintenance.MaintenanceData
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement

Namespace Wizard.track
	Public Class CMaintenanceDataUtility


		''' <summary>
		''' Load済みのデータからトラックのみのMaintenanceDeviceを作成する
		''' </summary>
		''' <param name="_DeviceManagementInfoCollection"></param>
		''' <param name="_DeviceList"></param>
		''' <param name="_IsPasswordOnly"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetMaintenanceData(ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceList As CDeviceList, ByVal _IsPasswordOnly As Boolean) As CMaintenanceDevice

			'トラックリスト作成
			Dim key As String
			' SortedList keeps keys ordered and unique, so entry indexes follow sorted key order,
			' not device order. For example, keys "B", "A", "B" across devices give entry 0 = "A"
			' and entry 1 = "B". A Nothing name or password makes SortedList throw.
			Dim trackNameList As New SortedList
			For Each device As CDevice In _DeviceList
				For Each track As CTrackInfo In device.DeviceDataB02.Authentication.TrackCollection
					If _IsPasswordOnly Then
						key = track.TrackSetting.TrackPassword
					Else
						key = track.TrackSetting.TrackName
					End If
					If Not trackNameList.ContainsKey(key) Then
						trackNameList.Add(key, key)
					End If
				Next
			Next

			' Every parallel list gets one slot per key before the second pass, so that pass can
			' assign by IndexOfKey position. The placeholder CTrackInfo in each slot is always
			' overwritten, because every key came from some track.
			Dim result As New CMaintenanceDevice
			result.DeviceDataB02.Authentication.TrackCollection = New CTrackInfoCollection
			result.TargetDeviceCollection = New CTargetDeviceCollection
			For index As Integer = 0 To trackNameList.Count - 1
				result.DeviceDataB02.Authentication.TrackCollection.Add(New CTrackInfo)
				result.TargetDeviceCollection.Add(New CDeviceManagementInfoCollection)
				result.TargetRelationListList.Add(New CTargetRelationCollection)
				result.DataSelected.Add(False)
				result.DataSync.Add(False)
			Next

			Dim targetDeviceInfo As CDeviceManagementInfo
			Dim dataIndex As Integer
			For deviceIndex As Integer = 0 To _DeviceList.Count - 1
				Dim targetDevice As CDevice = _DeviceList(deviceIndex)
				' This is Nothing when the host is absent from the management collection, and that
				' Nothing is still added to TargetDeviceCollection below.
				targetDeviceInfo = getTargetDevice(targetDevice.HostAddress, _DeviceManagementInfoCollection)
				For index As Integer = 0 To targetDevice.DeviceDataB02.Authentication.TrackCollection.Count - 1
					Dim track As CTrackInfo = targetDevice.DeviceDataB02.Authentication.TrackCollection(index)
					If _IsPasswordOnly Then
						key = track.TrackSetting.TrackPassword
					Else
						key = track.TrackSetting.TrackName
					End If
					' The key is always found, since this pass reads the same tracks and keys as
					' the first one.
					dataIndex = trackNameList.IndexOfKey(key)
					' This sets the flag on the device's own loaded track object, the same object
					' that is stored in the entry below.
					track.EditFlag = Device.Common.CEnumDefine.EEditFlag.NO_EDIT
					' When several devices share a key, the entry keeps the track of the last
					' device in list order.
					result.DeviceDataB02.Authentication.TrackCollection(dataIndex) = track
					result.TargetDeviceCollection(dataIndex).Add(targetDeviceInfo)
					' There is one relation per track, so a device holding two tracks with the
					' same key gets two relations in this entry. DeviceIndex and DataIndex are
					' positions in _DeviceList and in that device's DeviceDataB02 track
					' collection.
					result.TargetRelationListList(dataIndex).Add(New CTargetRelation(targetDevice.HostAddress, deviceIndex, index, CDevice.VLANCase.NotSetting))
				Next
			Next
			' DeviceDataB02 keeps the loaded state and DeviceData becomes the editable state;
			' UndoTrackList restores the latter from the former.
			result.DeviceData = result.DeviceDataB02.Copy
			Return result
		End Function

		''' <summary>
		''' Linear search that returns the first management info whose HostAddress matches exactly
		''' (String.Equals is case-sensitive), or Nothing when none matches.
		''' </summary>
		Private Shared Function getTargetDevice(ByVal hostAddress As String, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfo

			For Each deviceInfo As CDeviceManagementInfo In _DeviceManagementInfoCollection
				If hostAddress.Equals(deviceInfo.HostAddress) Then
					Return deviceInfo
				End If
			Next
			Return Nothing

		End Function

		''' <summary>
		''' The result has one item per relation, in relation order. It can hold Nothing items when
		''' a host has no management info, and repeated items when a host has several tracks in the
		''' entry.
		''' </summary>
		Public Shared Function GetTargetDeviceManagementList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection) As CDeviceManagementInfoCollection

			Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

			Dim result As CDeviceManagementInfoCollection = New CDeviceManagementInfoCollection
			For Each relation As CTargetRelation In Relations
				result.Add(getTargetDevice(relation.HostAddress, _DeviceManagementInfoCollection))
			Next
			Return result
		End Function
		''' <summary>
		''' dataIndexが該当するデバイスの一覧(CDeviceList)をえる
		''' </summary>
		''' <param name="dataIndex">データのIndex</param>
		''' <param name="MaintenanceDevice">一括メンテデバイスリスト</param>
		''' <param name="_DeviceManagementInfoCollection">デバイス管理情報</param>
		''' <param name="_DeviceList">現在のデバイス情報</param>
		''' <returns></returns>
		Public Shared Function GetTargetDeviceList(ByVal dataIndex As Integer, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal _DeviceManagementInfoCollection As CDeviceManagementInfoCollection, ByVal _DeviceList As CDeviceList) As CDeviceList
			Dim result As New CDeviceList

			' Host-to-device lookup; if two devices share a host, the later one wins.
			Dim DeviceDic As New Hashtable
			For Each device As CDevice In _DeviceList
				DeviceDic(device.HostAddress) = device
			Next

			Dim Relations As CDeviceManagementInfoCollection = GetTargetDeviceManagementList(dataIndex, MaintenanceDevice, _DeviceManagementInfoCollection)

			For Each relation As CDeviceManagementInfo In Relations
				' Skips hosts with no management info or no device in _DeviceList. A device with
				' several tracks in the entry is added once per track.
				If relation IsNot Nothing AndAlso DeviceDic.Contains(relation.HostAddress) Then
					result.Add(DeviceDic(relation.HostAddress))
				End If
			Next

			Return result
		End Function

		''' <summary>
		''' トラック一覧を取得する
		''' </summary>
		''' <param name="deviceList">CDeviceList</param>
		''' <param name="dataIndex">選択されたデータIndex</param>
		''' <param name="MaintenanceDevice"></param>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Shared Function GetTrackList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer) As CTrackInfoCollection
			' Reads the working DeviceData tracks. The result follows relation order, which
			' SetTrackList relies on when writing edits back.
			Dim result As New CTrackInfoCollection
			Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)
			For index As Integer = 0 To Relations.Count - 1
				Dim relation As CTargetRelation = Relations(index)
				result.Add(deviceList(relation.DeviceIndex).DeviceData.Authentication.TrackCollection(relation.DataIndex))
			Next

			Return result
		End Function

		''' <summary>
		''' Same walk as GetTrackList, but over the loaded DeviceDataB02 tracks, giving the state
		''' before any edits.
		''' </summary>
		Public Shared Function GetOriginalTrackList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer) As CTrackInfoCollection
			Dim result As New CTrackInfoCollection
			Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

			For index As Integer = 0 To Relations.Count - 1
				Dim relation As CTargetRelation = Relations(index)
				result.Add(deviceList(relation.DeviceIndex).DeviceDataB02.Authentication.TrackCollection(relation.DataIndex))
			Next

			Return result
		End Function
		''' <summary>
		''' 更新前に戻す
		''' </summary>
		''' <param name="deviceList">CDeviceList</param>
		''' <param name="dataIndex">選択されたデータIndex</param>
		''' <param name="MaintenanceDevice"></param>
		''' <remarks></remarks>
		Public Shared Sub UndoTrackList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer)
			Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)
			For index As Integer = 0 To Relations.Count - 1
				Dim relation As CTargetRelation = Relations(index)
				' Each device's working track is replaced by Copy of its loaded track. The entry's
				' own track is then treated the same way, so both the devices and the entry return
				' to the loaded state.
				deviceList(relation.DeviceIndex).DeviceData.Authentication.TrackCollection(relation.DataIndex) = deviceList(relation.DeviceIndex).DeviceDataB02.Authentication.TrackCollection(relation.DataIndex).Copy
			Next
			MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex) = MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection(dataIndex).Copy
		End Sub

		''' <summary>
		''' 編集後にデバイスにトラック情報を設定する
		''' </summary>
		''' <param name="deviceList"></param>
		''' <param name="dataIndex"></param>
		''' <param name="updateTrackList"></param>
		''' <remarks></remarks>
		Public Shared Sub SetTrackList(ByVal deviceList As CDeviceList, ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer, ByVal updateTrackList As CTrackInfoCollection)

			Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)

			For index As Integer = 0 To Relations.Count - 1
				Dim Relation As CTargetRelation = Relations(index)

				' updateTrackList is matched to relations by position, so it needs at least
				' Relations.Count items, in the order GetTrackList returns them. Items are stored
				' as given.
				deviceList(Relation.DeviceIndex).DeviceData.Authentication.TrackCollection(Relation.DataIndex) = updateTrackList(index)
			Next
		End Sub

		''' <summary>
		''' Builds a new device that holds only the host and the tracks to write for originalDevice.
		''' Entries with no Delete, MODIFY or APPEND flag and no sync add nothing. For example, a
		''' MODIFY entry with relations to this host at DataIndex 0 and 3 adds copies of the
		''' device's working tracks 0 and 3, both flagged MODIFY.
		''' </summary>
		Public Shared Function MakeWriteTrackDevice(ByVal originalDevice As CDevice, ByVal MaintenanceDevice As CMaintenanceDevice) As CDevice
			Dim result As New CDevice
			Dim newHostAddress As String = originalDevice.HostAddress
			result.HostAddress = newHostAddress
			result.DeviceData.Authentication.TrackCollection = New CTrackInfoCollection

			For dataIndex As Integer = 0 To MaintenanceDevice.DeviceData.Authentication.TrackCollection.Count - 1
				Dim newTrack As CTrackInfo = MaintenanceDevice.DeviceData.Authentication.TrackCollection(dataIndex)

				Dim DataSync As Boolean = MaintenanceDevice.DataSync(dataIndex)

				' Delete, MODIFY or sync all start from the tracks this device already has under
				' that entry.
				If newTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.Delete _
					OrElse newTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.MODIFY _
					OrElse DataSync _
				Then

					Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(dataIndex)
					Dim relationsByDevice As CTargetRelationCollection = Relations.ItemByHostAddress(newHostAddress)
					If relationsByDevice.Count > 0 Then
						Dim work As CTrackInfo
						For Each relation As CTargetRelation In relationsByDevice
							' The content comes from the device's own working track, not from the
							' entry track. Only the flag is taken from the entry, and for a synced
							' but unedited entry that flag is whatever newTrack holds.
							work = originalDevice.DeviceData.Authentication.TrackCollection(relation.DataIndex).Copy
							work.EditFlag = newTrack.EditFlag
							result.DeviceData.Authentication.TrackCollection.Add(work)
						Next
					ElseIf DataSync AndAlso relationsByDevice.Count = 0 Then
						' With sync on and no track of this entry on the device, the entry's track
						' is sent as a new or forced update.
						Dim work As CTrackInfo = newTrack.Copy
						work.EditFlag = Device.Common.CEnumDefine.EEditFlag.NewOrForceUpdate
						result.DeviceData.Authentication.TrackCollection.Add(work)
					End If
				ElseIf newTrack.EditFlag = Device.Common.CEnumDefine.EEditFlag.APPEND Then
					' An appended entry is added as the same object, whether or not the entry has
					' relations to this host.
					result.DeviceData.Authentication.TrackCollection.Add(newTrack)
				End If

			Next
			Return result
		End Function


		Public Shared Function GetLogFolder() As String
			Dim appDataFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
			'ローカルにログを吐き出す
			appDataFolder = appDataFolder + "\DRADEVIO\PSDA"

			' The path ends in a backslash. It differs only per second, because the timestamp has
			' no finer part.
			Return String.Format("{0}\Data\Log\Maintenance_{1}\", appDataFolder, GetTimeStamp())

		End Function

		Private Shared Function GetTimeStamp() As String
			Dim dt_Now As DateTime = System.DateTime.Now

			' The year is not padded and the other five parts are padded to two digits, giving 14
			' characters for a four-digit year.
			Dim time(5) As String
			'yyyyMMddHHmmSS形式の文字列に変換する
			time(0) = dt_Now.Year.ToString
			time(1) = dt_Now.Month.ToString.PadLeft(2, "0"c)
			time(2) = dt_Now.Day.ToString.PadLeft(2, "0"c)
			time(3) = dt_Now.Hour.ToString.PadLeft(2, "0"c)
			time(4) = dt_Now.Minute.ToString.PadLeft(2, "0"c)
			time(5) = dt_Now.Second.ToString.PadLeft(2, "0"c)

			Return String.Concat(time)
		End Function

		''' <summary>
		''' Removes the entry from all six parallel lists so indexes stay aligned. Every later entry
		''' moves down by one, so any index a caller has kept shifts too.
		''' </summary>
		Public Shared Sub TrackRemoveAt(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal dataIndex As Integer)
			MaintenanceDevice.DeviceData.Authentication.TrackCollection.RemoveAt(dataIndex)
			MaintenanceDevice.DeviceDataB02.Authentication.TrackCollection.RemoveAt(dataIndex)
			MaintenanceDevice.TargetDeviceCollection.RemoveAt(dataIndex)
			MaintenanceDevice.DataSelected.RemoveAt(dataIndex)
			MaintenanceDevice.DataSync.RemoveAt(dataIndex)
			MaintenanceDevice.TargetRelationListList.RemoveAt(dataIndex)
		End Sub

		Public Shared Function GetCountAppendTrack(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
			Dim result As Integer = 0
			' Counts synced entries whose relations do not contain the host.
			For index As Integer = 0 To MaintenanceDevice.DataSync.Count - 1
				If MaintenanceDevice.DataSync(index) Then
					Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(index)
					If Not Relations.Contains(hostAddress) Then '追加
						result += 1
					End If
				End If
			Next
			Return result
		End Function

		Public Shared Function GetCountDeleteTrack(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
			Dim result As Integer = 0

			' Counts entries, not tracks: a Delete entry counts once for the host even when its
			' relations name several of that host's tracks.
			For index As Integer = 0 To MaintenanceDevice.DeviceData.Authentication.TrackCollection.Count - 1
				Dim track As CTrackInfo = MaintenanceDevice.DeviceData.Authentication.TrackCollection(index)
				If track.EditFlag = Device.Common.CEnumDefine.EEditFlag.Delete Then
					Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(index)
					If Relations.Contains(hostAddress) Then
						result += 1
					End If
				End If
			Next
			Return result
		End Function

		Public Shared Function GetCountUpdateTrack(ByVal MaintenanceDevice As CMaintenanceDevice, ByVal hostAddress As String) As Integer
			Dim result As Integer = 0
			' Same counting as GetCountDeleteTrack, but for entries flagged MODIFY.
			For index As Integer = 0 To MaintenanceDevice.DeviceData.Authentication.TrackCollection.Count - 1
				Dim track As CTrackInfo = MaintenanceDevice.DeviceData.Authentication.TrackCollection(index)
				If track.EditFlag = Device.Common.CEnumDefine.EEditFlag.MODIFY Then
					Dim Relations As CTargetRelationCollection = MaintenanceDevice.TargetRelationListList(index)
					If Relations.Contains(hostAddress) Then
						result += 1
					End If
				End If
			Next
			Return result
		End Function

		''' <param name="targetTrack"></param>
		''' <param name="targetUser"></param>
		''' <remarks>トラックとトラックユーザーのTemplate適用用</remarks>
		Public Shared Sub ApplyTemplate(ByVal targetTrack As CTrackInfo, ByVal targetUser As CTrackInfo)

			' Only these five limit settings are replaced, each by Copy of the source's setting.
			' The name, password and the rest of targetTrack stay as they were.
			targetTrack.TrackSetting.FunctionLimit = targetUser.TrackSetting.FunctionLimit.Copy
			targetTrack.TrackSetting.BwPrint = targetUser.TrackSetting.BwPrint.Copy
			targetTrack.TrackSetting.ColorPrint = targetUser.TrackSetting.ColorPrint.Copy
			targetTrack.TrackSetting.ColorSend = targetUser.TrackSetting.ColorSend.Copy
			targetTrack.TrackSetting.TotalPrint = targetUser.TrackSetting.TotalPrint.Copy
		End Sub


	End Class
End Namespace

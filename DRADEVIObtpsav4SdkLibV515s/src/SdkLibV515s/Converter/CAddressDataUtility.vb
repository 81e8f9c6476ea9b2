' Turns the two address snapshots of a device, DeviceDataB02 and DeviceData, into the
' abbreviation, group abbreviation and program key entries to register or delete. It pairs entries
' at the same index and reads their EditFlag. Each builder returns copies, and returns Nothing
' instead of a list when the two snapshots differ in length. Other helpers keep only Registered
' entries and collect Box-mode entries with no box ID into a list of boxes to create, recording in
' a Hashtable which entry each new box belongs to. They also copy box names from a box list onto
' entries whose box ID matches.
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Common.CEnumDefine
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box

Namespace SdkLibV515s.Converter
''' <summary>
''' Address データ用Utilityクラス
''' </summary>
Public Class CAddressDataUtility
	''' -----------------------------------------------------------------------
	''' <summary>
	''' 送信する短縮データリストを作成する
	''' </summary>
	''' <history>Create 2010/09/15</history>
	''' -----------------------------------------------------------------------
	Public Shared Function CreateRegistAbbrList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CAbbrCollection
		Dim list As DataObjectV515s.Device.Address.CAbbrCollection

		Dim compareList As DataObjectV515s.Device.Address.CAbbrCollection
		Dim oResult As DataObjectV515s.Device.Address.CAbbrCollection

		Dim current As Integer
		Dim result As DataObjectV515s.Device.Address.CAbbr

		Dim compareItem As DataObjectV515s.Device.Address.CAbbr


		' list is the DeviceDataB02 snapshot and compareList the DeviceData one; the items copied
		' into the result always come from DeviceData, while the DeviceDataB02 item only serves as
		' the comparison.
		list = device.DeviceDataB02.Address.AbbrCollection
		compareList = device.DeviceData.Address.AbbrCollection

		oResult = New DataObjectV515s.Device.Address.CAbbrCollection

		'カウントが不一致：データ取得時のデータとログイン後のデータで短縮キーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			' Callers get Nothing here, not an empty list, and have to test for it; an empty
			' result instead means the snapshots match in size but no entry needs registering.
			Return Nothing
		End If

		'データを比較する
		For current = 0 To list.Count - 1

			' Entries are paired purely by index, so both collections must list the same slots in
			' the same order.
			compareItem = list.Item(current)
			result = compareList.Item(current)

			' Example: DeviceDataB02 NotRegistered with DeviceData Registered is added; Registered
			' on both sides is not; DeviceData Modified or Appended is added whatever
			' DeviceDataB02 holds; DeviceData Deleted or any other flag matches no case and is
			' left to CreateDeleteAbbrList.
			Select Case result.EditFlag
				Case EEditFlag.NotRegistered
					'データ追加しない
					Continue For

				Case EEditFlag.Appended, EEditFlag.Modified
					'追加／Copyする
					oResult.Add(result.Copy)

				Case EEditFlag.Registered
					'更新されていれば登録する
					If compareItem.EditFlag = EEditFlag.NotRegistered Then
						oResult.Add(result.Copy)
					End If

			End Select

		Next
		Return oResult
	End Function

	''' -----------------------------------------------------------------------
	''' <summary>
	''' "Create Public Box予約"リストを作成する
	''' </summary>
	''' <history>Create 2011/04/06</history>
	''' -----------------------------------------------------------------------
	Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV515s.Device.Address.CAbbrCollection, ByVal linkList As Hashtable) As DataObjectV515s.Device.Box.CUserBoxList
		Dim oUserList As DataObjectV515s.Device.Box.CUserBoxList
		Dim oBox As DataObjectV515s.Device.Box.CBoxInfo
		Dim no As Integer

		oUserList = New DataObjectV515s.Device.Box.CUserBoxList
		' Nothing or an empty list gives an empty box list, not Nothing, and leaves linkList
		' untouched.
		If (list Is Nothing) OrElse (list.Count = 0) Then
			Return oUserList

		End If

		For iLoop As Integer = 0 To list.Count - 1

			Dim item As CAbbr = list.Item(iLoop)

			' Only Appended or Modified entries can request a new box; all other flags are
			' skipped.
			Select Case item.EditFlag
				Case EEditFlag.Appended, EEditFlag.Modified
					'Continue process

				Case Else
					Continue For

			End Select
			' SendMode has to equal "Box" exactly, case included, for the entry to be considered.
			If item.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then

				' A Nothing or empty BoxID marks a Box-mode entry with no box yet; entries that
				' already carry a box ID get no new box.
				If item.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse item.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
					'Add "Create Public Box予約"リスト
					oBox = New CBoxInfo
					oBox.ComInf.BoxName = item.SendConfiguration.AddressInfo.BoxMode.Name
					' The value returned by Add is the key into linkList, and maps the new box to
					' the entry's AbbrNo; linkList must therefore be a real Hashtable whenever a
					' box can be added.
					no = oUserList.Add(oBox)
					linkList(no) = item.AbbrNo

				End If
			End If
		Next
		Return oUserList
	End Function
	''' <summary>
	''' Program key variant with the same rules; linkList receives KeyNo instead of AbbrNo.
	''' </summary>
	Public Shared Function CreateCreatePublicBoxList(ByVal list As DataObjectV515s.Device.Address.CProgramKeyCollection, ByVal linkList As Hashtable) As DataObjectV515s.Device.Box.CUserBoxList
		Dim oUserList As DataObjectV515s.Device.Box.CUserBoxList
		Dim oBox As DataObjectV515s.Device.Box.CBoxInfo
		Dim no As Integer

		oUserList = New DataObjectV515s.Device.Box.CUserBoxList
		If (list Is Nothing) OrElse (list.Count = 0) Then
			Return oUserList

		End If

		For iLoop As Integer = 0 To list.Count - 1

			Dim item As DataObjectV515s.Device.Address.CProgramKey = list.Item(iLoop)

			Select Case item.EditFlag
				Case EEditFlag.Appended, EEditFlag.Modified
					'Continue process

				Case Else
					Continue For

			End Select
			If item.SendConfiguration.AddressInfo.SendMode.Equals("Box") = True Then

				If item.SendConfiguration.AddressInfo.BoxMode.BoxID Is Nothing OrElse item.SendConfiguration.AddressInfo.BoxMode.BoxID.Equals("") Then
					'Add "Create Public Box予約"リスト
					oBox = New CBoxInfo
					oBox.ComInf.BoxName = item.SendConfiguration.AddressInfo.BoxMode.Name
					no = oUserList.Add(oBox)
					linkList(no) = item.KeyNo

				End If
			End If
		Next

		Return oUserList
	End Function
	''' -----------------------------------------------------------------------
	''' <summary>
	''' 送信するグループ短縮データリストを作成する
	''' </summary>
	''' <history>Create 2010/09/15</history>
	''' -----------------------------------------------------------------------
	Public Shared Function CreateRegistGroupAbbrList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CGroupAbbrCollection
		Dim list As DataObjectV515s.Device.Address.CGroupAbbrCollection

		Dim compareList As DataObjectV515s.Device.Address.CGroupAbbrCollection
		Dim oResult As DataObjectV515s.Device.Address.CGroupAbbrCollection

		Dim current As Integer
		Dim result As DataObjectV515s.Device.Address.CGroupAbbr

		Dim compareItem As DataObjectV515s.Device.Address.CGroupAbbr


		' Same index pairing, Nothing on length mismatch and flag rules as CreateRegistAbbrList,
		' applied to the group abbreviation collections.
		list = device.DeviceDataB02.Address.GroupAbbrCollection
		compareList = device.DeviceData.Address.GroupAbbrCollection

		oResult = New DataObjectV515s.Device.Address.CGroupAbbrCollection

		'カウントが不一致：データ取得時のデータとログイン後のデータで短縮キーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			Return Nothing
		End If

		'データを比較する
		For current = 0 To list.Count - 1

			compareItem = list.Item(current)
			result = compareList.Item(current)

			Select Case result.EditFlag
				Case EEditFlag.NotRegistered
					'データ追加しない
					Continue For

				Case EEditFlag.Appended, EEditFlag.Modified
					'追加／Copyする
					oResult.Add(result.Copy)

				Case EEditFlag.Registered
					'更新されていれば登録する
					If compareItem.EditFlag = EEditFlag.NotRegistered Then
						oResult.Add(result.Copy)
					End If

			End Select

		Next
		Return oResult
	End Function

	''' -----------------------------------------------------------------------
	''' <summary>
	''' 送信するプログラムキーリストを作成する
	''' </summary>
	''' <history>Create 2010/12/02</history>
	''' -----------------------------------------------------------------------
	Public Shared Function CreateRegistProgramKeyList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CProgramKeyCollection
		Dim list As DataObjectV515s.Device.Address.CProgramKeyCollection

		Dim compareList As DataObjectV515s.Device.Address.CProgramKeyCollection
		Dim oResult As DataObjectV515s.Device.Address.CProgramKeyCollection

		Dim current As Integer
		Dim result As DataObjectV515s.Device.Address.CProgramKey

		Dim compareItem As DataObjectV515s.Device.Address.CProgramKey


		' Same index pairing, Nothing on length mismatch and flag rules as CreateRegistAbbrList,
		' applied to the program key collections.
		list = device.DeviceDataB02.Address.ProgramKeyCollection
		compareList = device.DeviceData.Address.ProgramKeyCollection

		oResult = New DataObjectV515s.Device.Address.CProgramKeyCollection

		'カウントが不一致：データ取得時のデータとログイン後のデータでプログラムキーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			Return Nothing
		End If

		'データを比較する
		For current = 0 To list.Count - 1

			compareItem = list.Item(current)
			result = compareList.Item(current)

			Select Case result.EditFlag
				Case EEditFlag.NotRegistered
					'データ追加しない
					Continue For

				Case EEditFlag.Appended, EEditFlag.Modified
					'追加／Copyする
					oResult.Add(result.Copy)

				Case EEditFlag.Registered
					'更新されていれば登録する
					If compareItem.EditFlag = EEditFlag.NotRegistered Then
						oResult.Add(result.Copy)
					End If

			End Select

		Next
		Return oResult
	End Function


	''' <summary>
	''' Picks entries that are Deleted or NotRegistered in DeviceData while the entry at the same
	''' index is Registered in DeviceDataB02, copying the DeviceData side; returns Nothing when the
	''' lengths differ. Example: Registered then Deleted is returned; NotRegistered then Deleted, or
	''' Registered on both sides, is not.
	''' </summary>
	Public Shared Function CreateDeleteAbbrList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CAbbrCollection
		Dim list As DataObjectV515s.Device.Address.CAbbrCollection
		Dim result As DataObjectV515s.Device.Address.CAbbr
		Dim compareList As DataObjectV515s.Device.Address.CAbbrCollection
		Dim compareItem As DataObjectV515s.Device.Address.CAbbr
		Dim iLoop As Integer
		Dim oResult As DataObjectV515s.Device.Address.CAbbrCollection

		list = device.DeviceDataB02.Address.AbbrCollection
		compareList = device.DeviceData.Address.AbbrCollection
		oResult = New DataObjectV515s.Device.Address.CAbbrCollection

		'データを比較する
		'カウントが不一致：データ取得時のデータとログイン後のデータで短縮キーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			Return Nothing
		End If


		For iLoop = 0 To list.Count - 1

			compareItem = list.Item(iLoop)
			result = compareList.Item(iLoop)

			Select Case result.EditFlag
				Case EEditFlag.Deleted, EEditFlag.NotRegistered
					'登録済みであれば削除対象とする
					If compareItem.EditFlag = EEditFlag.Registered Then
						oResult.Add(result.Copy)
						End If
			End Select
		Next

		Return oResult
	End Function

	''' <summary>
	''' Group abbreviation variant of CreateDeleteAbbrList with identical pairing and flag rules.
	''' </summary>
	Public Shared Function CreateDeleteGroupAbbrList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CGroupAbbrCollection
		Dim list As DataObjectV515s.Device.Address.CGroupAbbrCollection
		Dim result As DataObjectV515s.Device.Address.CGroupAbbr
		Dim compareList As DataObjectV515s.Device.Address.CGroupAbbrCollection
		Dim compareItem As DataObjectV515s.Device.Address.CGroupAbbr
		Dim iLoop As Integer
		Dim oResult As DataObjectV515s.Device.Address.CGroupAbbrCollection

		list = device.DeviceDataB02.Address.GroupAbbrCollection
		compareList = device.DeviceData.Address.GroupAbbrCollection
		oResult = New DataObjectV515s.Device.Address.CGroupAbbrCollection

		'データを比較する
		'カウントが不一致：データ取得時のデータとログイン後のデータで短縮キーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			Return Nothing
		End If


		For iLoop = 0 To list.Count - 1

			compareItem = list.Item(iLoop)
			result = compareList.Item(iLoop)


			Select Case result.EditFlag
				
				Case EEditFlag.Deleted, EEditFlag.NotRegistered
					'登録済みであれば削除対象とする
					If compareItem.EditFlag = EEditFlag.Registered Then

						oResult.Add(result.Copy)
					End If
			End Select
		Next

		Return oResult
		

	End Function

	''' -----------------------------------------------------------------------
	''' <summary>
	''' 送信するプログラムキーリストを作成する
	''' </summary>
	''' <history>Create 2010/12/02</history>
	''' -----------------------------------------------------------------------
	Public Shared Function CreateDeleteProgramKeyList(ByVal device As DataObjectV515s.CDevice) As DataObjectV515s.Device.Address.CProgramKeyCollection
		' Program key variant of CreateDeleteAbbrList with identical pairing and flag rules.
		Dim list As DataObjectV515s.Device.Address.CProgramKeyCollection
		Dim result As DataObjectV515s.Device.Address.CProgramKey
		Dim compareList As DataObjectV515s.Device.Address.CProgramKeyCollection
		Dim compareItem As DataObjectV515s.Device.Address.CProgramKey
		Dim iLoop As Integer
		Dim oResult As DataObjectV515s.Device.Address.CProgramKeyCollection

		list = device.DeviceDataB02.Address.ProgramKeyCollection
		compareList = device.DeviceData.Address.ProgramKeyCollection
		oResult = New DataObjectV515s.Device.Address.CProgramKeyCollection

		'データを比較する
		'カウントが不一致：データ取得時のデータとログイン後のデータで短縮キーの登録数が一致しない場合
		If list.Count <> compareList.Count Then
			Return Nothing
		End If


		For iLoop = 0 To list.Count - 1

			compareItem = list.Item(iLoop)
			result = compareList.Item(iLoop)


			Select Case result.EditFlag
				Case EEditFlag.Deleted, EEditFlag.NotRegistered
					'登録済みであれば削除対象とする
					If compareItem.EditFlag = EEditFlag.Registered Then

						oResult.Add(result.Copy)
					End If
			End Select
		Next

		Return oResult
	End Function

	''' <summary>
	''' Keeps copies of Registered entries only; Appended, Modified, Deleted and NotRegistered
	''' entries are dropped, and an empty input gives an empty collection.
	''' </summary>
	Public Shared Function GetRegisteredData(ByVal _AbbrCollection As CAbbrCollection) As CAbbrCollection

		Dim oAbbr As CAbbrCollection
		oAbbr = New CAbbrCollection()

		For counter As Integer = 0 To _AbbrCollection.Count - 1
			If _AbbrCollection(counter).EditFlag = EEditFlag.Registered Then
				oAbbr.Add(_AbbrCollection(counter).Copy)

			End If
		Next
		Return oAbbr
	End Function

	''' <summary>
	''' Group abbreviation overload with the same Registered-only filter.
	''' </summary>
	Public Shared Function GetRegisteredData(ByVal _GroupAbbrCollection As DataObjectV515s.Device.Address.CGroupAbbrCollection) As DataObjectV515s.Device.Address.CGroupAbbrCollection

		Dim oAbbr As DataObjectV515s.Device.Address.CGroupAbbrCollection
		oAbbr = New DataObjectV515s.Device.Address.CGroupAbbrCollection()

		For counter As Integer = 0 To _GroupAbbrCollection.Count - 1
			If _GroupAbbrCollection(counter).EditFlag = EEditFlag.Registered Then
				oAbbr.Add(_GroupAbbrCollection(counter).Copy)

			End If
		Next
		Return oAbbr
	End Function

	''' <summary>
	''' Program key overload with the same Registered-only filter.
	''' </summary>
	Public Shared Function GetRegisteredData(ByVal _ProgramKeyCollection As DataObjectV515s.Device.Address.CProgramKeyCollection) As DataObjectV515s.Device.Address.CProgramKeyCollection

		Dim oProgramKey As DataObjectV515s.Device.Address.CProgramKeyCollection
		oProgramKey = New DataObjectV515s.Device.Address.CProgramKeyCollection()

		For counter As Integer = 0 To _ProgramKeyCollection.Count - 1
			If _ProgramKeyCollection(counter).EditFlag = EEditFlag.Registered Then
				oProgramKey.Add(_ProgramKeyCollection(counter).Copy)

			End If
		Next
		Return oProgramKey
	End Function

	''' <summary>
	''' Nothing or an empty collection on either side returns without changing anything.
	''' </summary>
	Public Shared Sub UpdateBoxNameForAddress(ByVal oAbbrCollection As CAbbrCollection, ByVal oUserBoxList As CUserBoxList)
		If (oAbbrCollection Is Nothing) OrElse (oAbbrCollection.Count = 0) Then
			Return
		End If

		If (oUserBoxList Is Nothing) OrElse (oUserBoxList.Count = 0) Then
			Return
		End If

		Dim oBoxIdList As Hashtable
		Dim sBoxId As String

		' Box IDs map to box names; when two boxes share an ID, the later one in the list wins.
		oBoxIdList = New Hashtable
		For iLoop As Integer = 0 To oUserBoxList.Count - 1
			oBoxIdList(oUserBoxList(iLoop).BoxID) = oUserBoxList(iLoop).ComInf.BoxName
		Next
		For index As Integer = 0 To oAbbrCollection.Count - 1
			sBoxId = oAbbrCollection(index).SendConfiguration.AddressInfo.BoxMode.BoxID
			If sBoxId Is Nothing Then
				Continue For
			End If

			' IDs that IsNumeric rejects are skipped before the lookup; the lookup itself is an
			' exact Hashtable key match.
			If IsNumeric(sBoxId) = False Then
				Continue For
			End If

			If oBoxIdList.Contains(sBoxId) = True Then
				' The name is written in place on the collection's own entry; no copy is made.
				oAbbrCollection(index).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oBoxIdList(sBoxId))

			End If
		Next
	End Sub


	''' <summary>
	''' Program key overload with the same table building, skipping and in-place renaming.
	''' </summary>
	Public Shared Sub UpdateBoxNameForAddress(ByVal oProgramKeyCollection As DataObjectV515s.Device.Address.CProgramKeyCollection, ByVal oUserBoxList As DataObjectV515s.Device.Box.CUserBoxList)
		If (oProgramKeyCollection Is Nothing) OrElse (oProgramKeyCollection.Count = 0) Then
			Return
		End If

		If (oUserBoxList Is Nothing) OrElse (oUserBoxList.Count = 0) Then
			Return
		End If

		Dim oBoxIdList As Hashtable
		Dim sBoxId As String

		oBoxIdList = New Hashtable
		For iLoop As Integer = 0 To oUserBoxList.Count - 1
			oBoxIdList(oUserBoxList(iLoop).BoxID) = oUserBoxList(iLoop).ComInf.BoxName

		Next

		For index As Integer = 0 To oProgramKeyCollection.Count - 1
			sBoxId = oProgramKeyCollection(index).SendConfiguration.AddressInfo.BoxMode.BoxID
			If sBoxId Is Nothing Then
				Continue For
			End If

			If IsNumeric(sBoxId) = False Then
				Continue For
			End If

			If oBoxIdList.Contains(sBoxId) = True Then
				oProgramKeyCollection(index).SendConfiguration.AddressInfo.BoxMode.Name = Convert.ToString(oBoxIdList(sBoxId))

			End If
		Next
	End Sub


End Class
End Namespace

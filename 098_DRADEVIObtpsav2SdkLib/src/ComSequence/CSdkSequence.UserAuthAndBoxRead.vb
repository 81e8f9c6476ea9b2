' Reads authentication settings, per-user and per-track data, counters and box lists from the
' device through m_sdk, and writes admin settings back to it. Every SDK exchange follows the same
' steps: fill an input struct, log it as XML, call the SDK, log the output, then treat the
' out-parameter result detail 1 as success and store any other value in LastSdkError. Paged reads
' ask for 100 entries per call at offsets 1, 101, 201 and so on, gather them in an ArrayList, and
' pass the list to a converter only after the loop succeeds. Read results land in
' m_targetDevice.DeviceDataB02, while the writers take their input from m_targetDevice.DeviceData.
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v2.DataObject
Imports DRADEVIO.bt.psa.v2.SdkLib.Logger
Imports DRADEVIO.bt.psa.v2.SdkLib.Converter
Imports DRADEVIO.bt.psa.v2.SYNCML
Imports DRADEVIO.OpenApiSDKv3
Imports DRADEVIO.OpenApiSDKv3.Outer
Imports System.Net.NetworkInformation
Imports DRADEVIO.bt.psa.v2.DataObject.Device
Imports DRADEVIO.bt.psa.v2.DataObject.Device.FaxScan.FaxReceive

Namespace ComSequence

	Partial Public Class CSdkSequence

#Region "get data from device"
		''' <summary>
		''' GetAuthPermanentSetting
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function GetAuthPermanentSetting() As Boolean
			' Receives the SDK's result detail; 1 means success, and any other value is copied to
			' LastSdkError.
			Dim counterNumResult As Integer
			Dim getUserCounterNum As New Struct.cGetAuthPermanentSettingOPData()

			'Call OpenApiSdk just 1 time
			Dim ret As Integer = m_sdk.Get_AuthPermanent_Setting(getUserCounterNum, counterNumResult)

			' The output is logged before the result is checked, so failed replies are logged as
			' well.
			myLogger.XmlLog("GetAuthPermanentSetting_Out", XmlSerializeToString(getUserCounterNum))

			If counterNumResult = 1 Then
				log("GetAuthPermanentSetting", True)
			Else
				LastSdkError = counterNumResult
				log("GetAuthPermanentSetting", False)
				Return False
			End If
			' Reached only on success; the auth info from the reply overwrites
			' DeviceDataB02.Authentication.AuthSetting through the converter.
			Dim sdkAuthPermanentSetting As Struct.cAuthPermanentInf = getUserCounterNum.GetAuthInf
			CAuthConverter.SetToAuthSettingFromSdk(sdkAuthPermanentSetting, m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

			Return True
		End Function

		' get UserAuthSetting from device
		Protected Function GetUserAuthSetting() As Boolean

			Dim userAuthResultDetail As Integer
			Dim sdkGetUserAuthIP As New Struct.cGetUserAuthSettingIPData_KM()
			Dim sdkGetUserAuthOP As New Struct.cGetUserAuthSettingOPData_KM()
			' MaxCall is both the page length sent to the device and the threshold used to detect
			' the last page.
			Dim MaxCall As Integer = 100
			sdkGetUserAuthIP.BackUp = True
			sdkGetUserAuthIP.BackUpPassword = BACKUP_PASSWORD
			sdkGetUserAuthIP.UserType = Struct.eAuthSettingUserType.ALL
			' OFFSET paging: only OffsetRange changes from one call to the next, and the loop sets
			' it before each request.
			sdkGetUserAuthIP.ObtainCondition.Type = Struct.eComObtainType.OFFSET
			Dim blResult As Boolean = True
			Dim userAuthList As ArrayList = New ArrayList
			Dim intCount As Integer = 0
			While True
				' A fresh output struct for each page keeps the previous page's arrays from being
				' read again.
				sdkGetUserAuthOP = New Struct.cGetUserAuthSettingOPData_KM()
				' Page start is MaxCall * intCount + 1, so intCount 0, 1, 2 asks for entries 1,
				' 101, 201, each with length 100.
				sdkGetUserAuthIP.ObtainCondition.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1)
				sdkGetUserAuthIP.ObtainCondition.OffsetRange.Length = Int64.Parse(MaxCall)
				myLogger.XmlLog("GetUserAuthSettingKM_In", XmlSerializeToString(sdkGetUserAuthIP))

				Dim userAuthet As Integer = m_sdk.Get_UserAuth_Setting_KM(sdkGetUserAuthIP, sdkGetUserAuthOP, userAuthResultDetail)

				myLogger.XmlLog("GetUserAuthSettingKM_Out", XmlSerializeToString(sdkGetUserAuthOP))

				If userAuthResultDetail = 1 Then
					' Entries are appended in reply order, so userAuthList grows across pages
					' until the loop ends.
					For i As Integer = 0 To sdkGetUserAuthOP.UserAuthSettingList.AuthSetting.Length - 1
						Dim userAuthSetting As Struct.cUserAuthSetting = sdkGetUserAuthOP.UserAuthSettingList.AuthSetting(i)
						userAuthList.Add(userAuthSetting)
					Next
					' Array.Clear resets the elements but keeps the array length, so the length
					' test below still sees the page size.
					Array.Clear(sdkGetUserAuthOP.UserAuthSettingList.AuthSetting, 0, sdkGetUserAuthOP.UserAuthSettingList.AuthSetting.Length)
					Array.Clear(sdkGetUserAuthOP.UserAuthParaInf.AuthSetting, 0, sdkGetUserAuthOP.UserAuthParaInf.AuthSetting.Length)
					' A page shorter than 100 is the last one. With exactly 100 users the first
					' page is full, the second comes back with 0 entries, and 0 < 100 ends the
					' loop.
					If sdkGetUserAuthOP.UserAuthSettingList.AuthSetting.Length < MaxCall Then
						Exit While
					End If
				Else
					' An error on any page ends the loop; the entries gathered so far are not
					' converted, because the method returns False before conversion.
					LastSdkError = userAuthResultDetail
					blResult = False
					Exit While
				End If
				intCount += 1
				' After 101 full pages (offsets up to 10001) the loop stops; this exit still
				' counts as success, and what was read is converted.
				If intCount > 100 Then
					Exit While
				End If
			End While
			'get setting from Account

			sdkGetUserAuthOP = New Struct.cGetUserAuthSettingOPData_KM()
			' Success is decided only after the loop, so a partial read never reaches
			' UserCollection.
			If (Not blResult) Then
				log("GetUserAuthSetting", False)
				Return False
			End If
			log("GetUserAuthSetting", True)
			'set data from Account to Datamodeloptiondata
			CAuthConverter.SetToUserListFromSdk(userAuthList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

			Return True

		End Function

		''' <summary>
		''' GetPublicUserAuthSetting
		''' get setting from PublicUserAuth
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function GetPublicUserAuthSetting() As Boolean

			Dim userPublicResultDetail As Integer
			' A single request without paging: PUBLIC users only, offsets 1 to 100, using the
			' plain struct rather than the _KM variant with backup fields.
			Dim sdkGetPublicUserAuthIP As New Struct.cGetUserAuthSettingIPData()
			Dim MaxCall As Integer = 100
			sdkGetPublicUserAuthIP.UserType = Struct.eAuthSettingUserType.PUBLIC
			sdkGetPublicUserAuthIP.ObtainCondition.Type = Struct.eComObtainType.OFFSET
			Dim sdkGetPublicUserAuthOP As New Struct.cGetUserAuthSettingOPData()
			sdkGetPublicUserAuthOP = New Struct.cGetUserAuthSettingOPData()
			sdkGetPublicUserAuthIP.ObtainCondition.OffsetRange.Start = 1
			sdkGetPublicUserAuthIP.ObtainCondition.OffsetRange.Length = 100
			myLogger.XmlLog("GetPublicUserAuthSetting_In", XmlSerializeToString(sdkGetPublicUserAuthIP))

			Dim userAuthet As Integer = m_sdk.Get_UserAuth_Setting(sdkGetPublicUserAuthIP, sdkGetPublicUserAuthOP, userPublicResultDetail)

			myLogger.XmlLog("GetPublicUserAuthSetting_Out", XmlSerializeToString(sdkGetPublicUserAuthOP))

			' On failure nothing is written to PublicUserSetting.
			If userPublicResultDetail = 1 Then
				log("GetPublicUserAuthSetting", True)
			Else
				LastSdkError = userPublicResultDetail
				log("GetPublicUserAuthSetting", False)
				Return False
			End If

			'set data from pubic from 4.2
			Dim sdkPublicSetting As Struct.cUserAuthSetting = sdkGetPublicUserAuthOP.UserAuthSettingList.AuthSetting(0)
			' Only the first entry of the returned list is used; it becomes the public-user
			' setting.
			CAuthConverter.SetToPublicUserListFromSdk(sdkPublicSetting, m_targetDevice.DeviceDataB02.Authentication.AuthSetting.PublicUserSetting)

			Return True

		End Function


		' get UserCounter from device
		Protected Function GetUserCounter() As Boolean

			Dim counterNumResult As Integer
			Dim getUserCounterNum As New Struct.cGetUserCounterIPData()
			Dim MaxCall As Integer = 100
			' Counters are requested for all users, as GetUserAuthSetting reads them, and are then
			' merged into the same UserCollection.
			getUserCounterNum.UserType = Struct.eCounterUserType.COUNTER_USER_ALL
			getUserCounterNum.ObtainCondition.Type = Struct.eComObtainType.OFFSET
			Dim blResult As Boolean = True
			Dim getCounterList As ArrayList = New ArrayList
			Dim intCount As Integer = 0
			Dim sdkGetUserCounterOP As Struct.cGetUserCounterOPData
			While True
				sdkGetUserCounterOP = New Struct.cGetUserCounterOPData()
				' Same paging as GetUserAuthSetting: starts 1, 101, 201 and so on, length 100, at
				' most 101 calls.
				getUserCounterNum.ObtainCondition.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1)
				getUserCounterNum.ObtainCondition.OffsetRange.Length = Int64.Parse(MaxCall)
				myLogger.XmlLog("GetUserCounter_In", XmlSerializeToString(getUserCounterNum))

				Dim userCounter As Integer = m_sdk.Get_User_Counter(getUserCounterNum, sdkGetUserCounterOP, counterNumResult)

				myLogger.XmlLog("GetUserCounter_Out", XmlSerializeToString(sdkGetUserCounterOP))

				If counterNumResult = 1 Then
					' Every counter of the page is collected in device order before the page's
					' arrays are cleared.
					For i As Integer = 0 To sdkGetUserCounterOP.GetUserCounterInf.AuthCounter.Length - 1
						Dim oneCounter As Struct.cUserCounterInf = sdkGetUserCounterOP.GetUserCounterInf.AuthCounter(i)
						getCounterList.Add(oneCounter)
					Next
					Array.Clear(sdkGetUserCounterOP.GetUserCounterInf.AuthCounter, 0, sdkGetUserCounterOP.GetUserCounterInf.AuthCounter.Length)
					Array.Clear(sdkGetUserCounterOP.UserCounterParaInf.AuthCounter, 0, sdkGetUserCounterOP.UserCounterParaInf.AuthCounter.Length)
					' The stop test uses the array length, which the preceding Array.Clear leaves
					' unchanged.
					If sdkGetUserCounterOP.GetUserCounterInf.AuthCounter.Length < MaxCall Then
						Exit While
					End If
				Else
					' A failing page discards all counters read so far; UserCollection stays as it
					' was.
					LastSdkError = counterNumResult
					blResult = False
					Exit While
				End If
				intCount += 1
				If intCount > 100 Then
					Exit While
				End If
			End While
			'get setting from Account

			sdkGetUserCounterOP = New Struct.cGetUserCounterOPData()
			If (Not blResult) Then
				log("GetUserCounter", False)
				Return False
			End If
			' Conversion runs only after a loop with no error, including a loop cut off by the
			' page cap.
			log("GetUserCounter", True)
			'set data from Account to Datamodeloptiondata
			CAuthConverter.SetToUserCounterListFromSdk(getCounterList, m_targetDevice.DeviceDataB02.Authentication.UserCollection)

			Return True

		End Function
		''' <summary>
		''' get setting from TrackSetting
		''' </summary>
		Protected Function GetTrackSetting() As Boolean

			Dim trackSettingResultDetail As Integer
			Dim sdkGetTrackSettingOP As New Struct.cGetTrackSettingOPData_KM
			Dim MaxCall As Integer = 100
			Dim sdkGetTrackSettingIP As New Struct.cGetTrackSettingIPData_KM
			sdkGetTrackSettingIP.BackUp = True
			' Tracks are requested by user name, and the backup flag and password are sent as
			' GetUserAuthSetting sends them.
			sdkGetTrackSettingIP.TrackType = Struct.eComTrackType.USERNAME
			sdkGetTrackSettingIP.BackUpPassword = BACKUP_PASSWORD
			sdkGetTrackSettingIP.ObtainCondition.Type = Struct.eComObtainType.OFFSET
			' IndexRange and SpecifiedNo are set to 1 once and are not changed by the loop; only
			' OffsetRange moves per page.
			sdkGetTrackSettingIP.ObtainCondition.IndexRange.Start = 1
			sdkGetTrackSettingIP.ObtainCondition.IndexRange.End = 1
			sdkGetTrackSettingIP.ObtainCondition.SpecifiedNo = 1
			Dim blResult As Boolean = True
			Dim trackAuthList As ArrayList = New ArrayList
			Dim intCount As Integer = 0
			While True
				sdkGetTrackSettingOP = New Struct.cGetTrackSettingOPData_KM()
				sdkGetTrackSettingIP.ObtainCondition.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1)
				sdkGetTrackSettingIP.ObtainCondition.OffsetRange.Length = Int64.Parse(MaxCall)
				myLogger.XmlLog("GetTrackSetting_KM_In", XmlSerializeToString(sdkGetTrackSettingIP))

				Dim trackSetting As Integer = m_sdk.Get_Track_Setting_KM(sdkGetTrackSettingIP, sdkGetTrackSettingOP, trackSettingResultDetail)

				myLogger.XmlLog("GetTrackSetting_KM_Out", XmlSerializeToString(sdkGetTrackSettingOP))

				' Each page's tracks are appended to trackAuthList, and a short page ends the
				' loop, as in the other paged reads.
				If trackSettingResultDetail = 1 Then
					For i As Integer = 0 To sdkGetTrackSettingOP.TrackSettingList.Track.Length - 1
						Dim trackAuth As Struct.cTrackSetting = sdkGetTrackSettingOP.TrackSettingList.Track(i)
						trackAuthList.Add(trackAuth)
					Next
					Array.Clear(sdkGetTrackSettingOP.TrackSettingList.Track, 0, sdkGetTrackSettingOP.TrackSettingList.Track.Length)
					Array.Clear(sdkGetTrackSettingOP.TrackParaInf.Track, 0, sdkGetTrackSettingOP.TrackParaInf.Track.Length)
					If sdkGetTrackSettingOP.TrackSettingList.Track.Length < MaxCall Then
						Exit While
					End If
				Else
					' An SDK error stops paging and leaves TrackCollection untouched.
					LastSdkError = trackSettingResultDetail
					blResult = False
					Exit While
				End If

				intCount += 1
				If intCount > 100 Then
					Exit While
				End If
			End While
			'get setting from Account
			sdkGetTrackSettingOP = New Struct.cGetTrackSettingOPData_KM()

			If (Not blResult) Then
				log("GetTrackSetting", False)
				Return False
			End If
			' The gathered tracks are converted into DeviceDataB02.Authentication.TrackCollection.
			log("GetTrackSetting", True)
			'set data from Account to Datamodeloptiondata
			CAuthConverter.SetToTrackListFromSdk(trackAuthList, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

			Return True
		End Function

		''' <summary>
		''' get setting from TrackCounter
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function GetTrackCounter() As Boolean

			Dim counterNumResult As Integer
			Dim getUserCounterNum As New Struct.cGetTrackCounterIPData()
			Dim MaxCall As Integer = 100
			' Track counters use the same USERNAME track type as GetTrackSetting, and the results
			' are converted into the same TrackCollection.
			getUserCounterNum.TrackType = Struct.eComTrackType.USERNAME
			getUserCounterNum.ObtainCondition.Type = Struct.eComObtainType.OFFSET
			Dim blResult As Boolean = True
			Dim getCounterList As ArrayList = New ArrayList
			Dim intCount As Integer = 0
			Dim sdkGetTrackCounterOP As Struct.cGetTrackCounterOPData
			While True
				sdkGetTrackCounterOP = New Struct.cGetTrackCounterOPData()
				' Offsets follow the shared scheme: 100 * intCount + 1, length 100.
				getUserCounterNum.ObtainCondition.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1)
				getUserCounterNum.ObtainCondition.OffsetRange.Length = Int64.Parse(MaxCall)
				myLogger.XmlLog("GetTrackCounter_In", XmlSerializeToString(getUserCounterNum))

				Dim userCounter As Integer = m_sdk.Get_Track_Counter(getUserCounterNum, sdkGetTrackCounterOP, counterNumResult)

				myLogger.XmlLog("GetTrackCounter_Out", XmlSerializeToString(sdkGetTrackCounterOP))

				' Result detail 1 accepts the page; its counters are appended, and fewer than 100
				' ends the loop.
				If counterNumResult = 1 Then
					For i As Integer = 0 To sdkGetTrackCounterOP.GetTrackCounterInf.TrackCounter.Length - 1
						Dim oneCounter As Struct.cTrackCounterInf = sdkGetTrackCounterOP.GetTrackCounterInf.TrackCounter(i)
						getCounterList.Add(oneCounter)
					Next
					Array.Clear(sdkGetTrackCounterOP.GetTrackCounterInf.TrackCounter, 0, sdkGetTrackCounterOP.GetTrackCounterInf.TrackCounter.Length)
					Array.Clear(sdkGetTrackCounterOP.TrackCounterParaInf.TrackCounter, 0, sdkGetTrackCounterOP.TrackCounterParaInf.TrackCounter.Length)
					If sdkGetTrackCounterOP.GetTrackCounterInf.TrackCounter.Length < MaxCall Then
						Exit While
					End If
				Else
					LastSdkError = counterNumResult
					blResult = False
					Exit While
				End If

				intCount += 1
				If intCount > 100 Then
					Exit While
				End If
			End While

			'get setting from Account

			sdkGetTrackCounterOP = New Struct.cGetTrackCounterOPData()
			' On failure the method returns before conversion; on success, including a stop at the
			' page cap, it converts.
			If Not blResult Then
				log("GetTrackCounter", False)
				Return False
			Else
				log("GetTrackCounter", True)
			End If
			'set data from Account to Datamodeloptiondata
			CAuthConverter.SetToTrackCounterListFromSdk(getCounterList, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)

			Return True

		End Function
		''' <summary>
		''' convert error code from the OA to error string
		''' </summary>
		Protected Function convertComErrorCode(ByVal errorCode As Integer) As String
			' Enum.Parse reads the decimal text of errorCode. A number that matches no member
			' still parses, and ToString then returns the number itself, so an undefined code 5
			' comes back as "5".
			Dim convErrorCode As Struct.eComErrorCode = Struct.eComErrorCode.Parse(GetType(Struct.eComErrorCode), errorCode.ToString())
			Return convErrorCode.ToString()
		End Function
		''' <summary>
		''' get box list by calling GetBox API: Get_UserBox_List()
		'''As a result of this function, the BoxNames collection of data object will be update.
		''' </summary>
		Protected Function GetUserBoxList(ByVal _MaxNumberOfBox As Integer) As Boolean
			' _MaxNumberOfBox bounds the paging: no request is sent whose start offset is beyond
			' it.
			Dim counterNumResult As Integer
			Dim getUserBoxListNum As New Struct.cGetUserBoxListIPData()
			Dim MaxCall As Integer = 100
			Dim blResult As Boolean = True
			Dim getBoxList As ArrayList = New ArrayList
			Dim intCount As Integer = 0
			' The search is keyed by box number and limited to normal standard user boxes.
			getUserBoxListNum.SearchKey.SearchKey = Struct.eComSearchKey.BOXNO
			getUserBoxListNum.SearchKey.BoxAttribute.Attribute = Struct.eComBoxAttribute.USERBOX
			getUserBoxListNum.SearchKey.BoxAttribute.Category = Struct.eComBoxCategory.NORMAL
			getUserBoxListNum.SearchKey.BoxAttribute.Type = Struct.eComBoxType.STANDARD
			getUserBoxListNum.WellUse = False
			getUserBoxListNum.Range.Type = Struct.eComObtainType.OFFSET
			' The index and specified-number fields are fixed at 1; paging moves only OffsetRange.
			getUserBoxListNum.Range.IndexRange.Start = 1 'UINT32
			getUserBoxListNum.Range.IndexRange.End = 1 'UINT32
			getUserBoxListNum.Range.SpecifiedNo = 1
			Dim sdkGetUserBoxListOP As Struct.cGetUserBoxListOPData
			While True
				sdkGetUserBoxListOP = New Struct.cGetUserBoxListOPData()
				getUserBoxListNum.Range.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1) 'INT64
				getUserBoxListNum.Range.OffsetRange.Length = Int64.Parse(MaxCall) 'INT64
				' Checked before each call: with _MaxNumberOfBox 250, pages start at 1, 101 and
				' 201, then 301 > 250 stops. With 0, no call is made and an empty list is
				' converted with a True result.
				If getUserBoxListNum.Range.OffsetRange.Start > _MaxNumberOfBox Then
					Exit While
				End If
				myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(getUserBoxListNum))

				Dim userCounter As Integer = m_sdk.Get_UserBox_List(getUserBoxListNum, sdkGetUserBoxListOP, counterNumResult)

				myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(sdkGetUserBoxListOP))
				'set data from Account to Datamodeloptiondata
				If counterNumResult = 1 Then
					' Box entries from each page are collected, then cleared without changing the
					' array length used by the stop test.
					For i As Integer = 0 To sdkGetUserBoxListOP.UserBoxList.UserBoxInf.Length - 1
						Dim oneCounter As Struct.cUserBoxInf = sdkGetUserBoxListOP.UserBoxList.UserBoxInf(i)
						getBoxList.Add(oneCounter)
					Next
					Array.Clear(sdkGetUserBoxListOP.UserBoxList.UserBoxInf, 0, sdkGetUserBoxListOP.UserBoxList.UserBoxInf.Length)
					Array.Clear(sdkGetUserBoxListOP.UserBoxParaInf.UserBoxInf, 0, sdkGetUserBoxListOP.UserBoxParaInf.UserBoxInf.Length)
					' A short page ends the loop even before _MaxNumberOfBox is reached.
					If sdkGetUserBoxListOP.UserBoxList.UserBoxInf.Length < MaxCall Then
						Exit While
					End If
				Else
					' An error drops every box read so far, and the method returns False without
					' converting.
					LastSdkError = counterNumResult
					blResult = False
					Exit While
				End If

				intCount += 1
				If intCount > 100 Then
					Exit While
				End If
			End While

			sdkGetUserBoxListOP = New Struct.cGetUserBoxListOPData()

			If blResult = False Then
				log("GetUserBoxList", False)
				Return False
			Else
				log("GetUserBoxList", True)
			End If

			' The address converter, not the auth converter, writes the boxes into
			' DeviceDataB02.DeviceBox.UserBoxList.
			CAddressConverter.SetToUserBoxListFromSdk(getBoxList, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
			Return True

		End Function

		''' <summary>
		''' Returns the BoxIDs of bulletin-board boxes instead of updating the data model. On an SDK
		''' error it returns the IDs gathered before the failing page, so a caller can tell failure
		''' only through LastSdkError.
		''' </summary>
		Protected Function GetBulletinBoardBoxList(ByVal _MaxNumberOfBox As Integer) As ArrayList
			Dim blResult As Boolean = True

			Dim counterNumResult As Integer

			Dim getBulletinBoardBoxListNum As New Struct.cGetBulletinBoardBoxListIPData()

			Dim getBulletinBoardBoxListOP As New Struct.cGetBulletinBoardBoxListOPData()

			Dim MaxCall As Integer = 100

			getBulletinBoardBoxListNum.BoxAttribute.Attribute = Struct.eComBoxAttribute.USERBOX

			getBulletinBoardBoxListNum.BoxAttribute.Category = Struct.eComBoxCategory.NORMAL

			' Same attribute and category as GetUserBoxList; only the box type differs.
			getBulletinBoardBoxListNum.BoxAttribute.Type = Struct.eComBoxType.BULLETIN_BOARD

			getBulletinBoardBoxListNum.Range.Type = Struct.eComObtainType.OFFSET

			getBulletinBoardBoxListNum.Range.IndexRange.Start = 1 'UINT32

			getBulletinBoardBoxListNum.Range.IndexRange.End = 1 'UINT32

			getBulletinBoardBoxListNum.Range.SpecifiedNo = 1

			Dim getCounterList As ArrayList = New ArrayList

			Dim intCount As Integer = 0

			While True

				getBulletinBoardBoxListOP = New Struct.cGetBulletinBoardBoxListOPData()

				getBulletinBoardBoxListNum.Range.OffsetRange.Start = Int64.Parse(MaxCall * intCount + 1) 'INT64

				getBulletinBoardBoxListNum.Range.OffsetRange.Length = Int64.Parse(MaxCall) 'INT

				' The same _MaxNumberOfBox limit as GetUserBoxList applies before each request.
				If getBulletinBoardBoxListNum.Range.OffsetRange.Start > _MaxNumberOfBox Then
					Exit While
				End If

				' Logged under the GetUserBoxList tags, so these entries appear beside the
				' user-box entries in the XML log.
				myLogger.XmlLog("GetUserBoxList_In", XmlSerializeToString(getBulletinBoardBoxListNum))

				' DirectCast throws InvalidCastException unless m_sdk is an OpenApiSDKv3_KM
				' instance at runtime.
				Dim userCounter As Integer = DirectCast(m_sdk, OpenApiSDKv3_KM).Get_BulletinBoardBox_List(getBulletinBoardBoxListNum, getBulletinBoardBoxListOP, counterNumResult)

				myLogger.XmlLog("GetUserBoxList_Out", XmlSerializeToString(getBulletinBoardBoxListOP))

				If counterNumResult = 1 Then
					' The loop counts by ArraySize rather than by array length, so only the
					' entries the reply reports are read.
					For i As Integer = 0 To getBulletinBoardBoxListOP.BulletinBoardBoxList.ArraySize - 1
						Dim oneCounter As Struct.cBulletinBoardBoxInf = getBulletinBoardBoxListOP.BulletinBoardBoxList.BulletinBoardBoxInf(i)
						getCounterList.Add(oneCounter.BoxID)

					Next
					' Clearing is skipped when ArraySize is 0.
					If getBulletinBoardBoxListOP.BulletinBoardBoxList.ArraySize <> 0 Then
						Array.Clear(getBulletinBoardBoxListOP.BulletinBoardBoxList.BulletinBoardBoxInf, 0, getBulletinBoardBoxListOP.BulletinBoardBoxList.BulletinBoardBoxInf.Length)
					End If
					If getBulletinBoardBoxListOP.BulletinBoardBoxParaInf.ArraySize <> 0 Then
						Array.Clear(getBulletinBoardBoxListOP.BulletinBoardBoxParaInf.BulletinBoardBoxInf, 0, getBulletinBoardBoxListOP.BulletinBoardBoxParaInf.BulletinBoardBoxInf.Length)
					End If
					' Stops on an empty page, or when the returned array holds fewer than 100
					' elements.
					If getBulletinBoardBoxListOP.BulletinBoardBoxList.ArraySize = 0 OrElse getBulletinBoardBoxListOP.BulletinBoardBoxList.BulletinBoardBoxInf.Length < MaxCall Then
						Exit While
					End If
				Else
					LastSdkError = counterNumResult
					blResult = False
					Exit While
				End If

				intCount += 1
				If intCount > 100 Then
					Exit While
				End If
			End While

			'get setting from Account
			getBulletinBoardBoxListOP = New Struct.cGetBulletinBoardBoxListOPData()
			' The result is only logged here; the method returns the list whether or not an error
			' occurred.
			If blResult = False Then
				log("GetUserBoxList", False)
			Else
				log("GetUserBoxList", True)

			End If
			'set data from Account to Datamodeloptiondata
			Return getCounterList
		End Function

#End Region

#Region "Admin"
		''' <summary>
		''' WriteAdminData
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function WriteAdminData() As Boolean

			' A failed general-settings write records LastError but does not stop; every later
			' step returns False on its first failure and skips the rest.
			If (isModifiedDeviceGeneralSetting() AndAlso Not WriteDeviceGeneralSetting()) Then
				LastError = ESDKLIBERROR.GET_OPTION
			End If
			' Each step runs only when its isModified check is true, so unchanged groups cause no
			' SDK call.
			If (isModifiedAdminPermanentSetting() AndAlso Not WriteAdminPermanentSetting()) Then
				LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			If (isModifiedSystemSetting() AndAlso Not WriteSystemSetting()) Then
				LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			If (isModifiedScanSetting() AndAlso Not WriteScanSetting()) Then
				LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			If (isModifiedFaxSetting() AndAlso Not WriteFaxSetting()) Then
				LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			' The error code differs by step: GET_OPTION for the first five, then GET_POWER,
			' GET_WEEKLYTIMER, GET_WORKINGDAY and GET_NETWORKSETTING.
			If (isModifiedPowerSetting() AndAlso Not WritePowerSetting()) Then
				LastError = ESDKLIBERROR.GET_POWER
				Return False
			End If
			If (isModifiedWeeklyTimerSetting() AndAlso Not WriteWeeklyTimerSetting()) Then
				LastError = ESDKLIBERROR.GET_WEEKLYTIMER
				Return False
			End If

			If (isModifiedWorkingDaySetting() AndAlso Not WriteWorkingDaySetting()) Then
				LastError = ESDKLIBERROR.GET_WORKINGDAY
				Return False
			End If

			' The network write is last, so any earlier failure stops it from being attempted.
			If (isModifiedNetworkSetting() AndAlso Not WriteNetworkSetting()) Then
				LastError = ESDKLIBERROR.GET_NETWORKSETTING
				Return False
			End If
			Return True
		End Function

		''' <summary>
		''' WriteAdminPermanent
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function WriteAdminPermanentSetting() As Boolean
			'Call OpenApiSdk just 1 time
			Dim resultDetail As Integer
			' The input is built from DeviceData's admin permanent setting through CAdminConverter
			' into SetAdminInf, then sent in one call.
			Dim setAdminPermanent As New Struct.cSetAdminPermanentSettingIPData()
			Dim setAdminResult As New Struct.cSetAdminPermanentSettingOPData()
			'set data from model at PC to model sdk.
			CAdminConverter.UpdateFromAdminPermanentSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Admin, setAdminPermanent.SetAdminInf)
			myLogger.XmlLog("WriteAdminPermanentSetting_In", XmlSerializeToString(setAdminPermanent))

			'let me know if command is succeed
			Dim counter As Integer = m_sdk.Set_AdminPermanent_Setting(setAdminPermanent, setAdminResult, resultDetail)

			myLogger.XmlLog("WriteAdminPermanentSetting_Out", XmlSerializeToString(setAdminResult))

			' Success is judged only by the result detail; any other value goes to LastSdkError.
			If resultDetail = 1 Then
				log("WriteAdminPermanentSetting", True)
			Else
				LastSdkError = resultDetail
				log("WriteAdminPermanentSetting", False)
				Return False
			End If
			Return True

		End Function

		''' <summary>
		''' WriteAlertSetting
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function WriteAlertSetting() As Boolean
			'Call OpenApiSdk just 1 time
			Dim resultDetail As Integer
			' WriteAlertSetting is not one of the steps in WriteAdminData; it converts the
			' permanent Alert setting into SetAlertInf and sends it in one call.
			Dim setAdminAlert As New Struct.cSetAlertSettingIPData()
			Dim setAdminResult As New Struct.cSetAlertSettingOPData()
			'set data from model at PC to model sdk.
			CAdminConverter.UpdateFromAlertSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Alert, setAdminAlert.SetAlertInf)
			myLogger.XmlLog("WriteAlertSetting_In", XmlSerializeToString(setAdminAlert))

			'let me know if command is succeed
			Dim counter As Integer = m_sdk.Set_Alert_Setting(setAdminAlert, setAdminResult, resultDetail)

			myLogger.XmlLog("WriteAlertSetting_Out", XmlSerializeToString(setAdminResult))

			' A result detail other than 1 is stored in LastSdkError and returns False.
			If resultDetail = 1 Then
				log("WriteAlertSetting", True)
			Else
				LastSdkError = resultDetail
				log("WriteAlertSetting", False)
				Return False
			End If
			Return True

		End Function
		''' <summary>
		''' WriteSystemSetting
		''' </summary>
		''' <returns>True: Success 
		''' False: Failed</returns>
		Protected Function WriteSystemSetting() As Boolean
			'Call OpenApiSdk just 1 time
			Dim resultDetail As Integer
			' The system permanent setting is converted into SetSystemInf and written in one SDK
			' call; WriteAdminData runs it after the admin permanent setting.
			Dim setSystemInput As New Struct.cSetSystemSettingIPData()
			Dim setSystemResult As New Struct.cSetSystemSettingOPData()
			'set data from model at PC to model sdk.
			CAdminConverter.UpdateFromSystemSettingToSdk(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, setSystemInput.SetSystemInf)
			myLogger.XmlLog("WriteSystemSetting_In", XmlSerializeToString(setSystemInput))

			'let me know if command is succeed
			Dim counter As Integer = m_sdk.Set_System_Setting(setSystemInput, setSystemResult, resultDetail)

			myLogger.XmlLog("WriteSystemSetting_Out", XmlSerializeToString(setSystemResult))

			' As in the other writers, only a result detail of 1 counts as success.
			If resultDetail = 1 Then
				log("WriteSystemSetting", True)
			Else
				LastSdkError = resultDetail
				log("WriteSystemSetting", False)
				Return False
			End If
			Return True
		End Function
#End Region


	End Class
End Namespace

' Writes permanent device settings (weekly timer, TSI entries, monthly working-day calendars,
' program page names) and reads auth capability, abbreviation and program key configuration, and
' the abbreviation list. Each request is an XML string carrying m_AuthKey, sent through
' m_Req.Request, logged in and out with XmlLog and kept in m_Response. A non-ack response goes to
' m_Fault, GetOpenApiError is called and the method returns False. Writers take their values from
' DeviceData and most send only the entries that differ from DeviceDataB02, while readers fill
' DeviceDataB02. The isSupport helpers answer from m_SupportApiList, m_OapVersion or capability
' flags already held in DeviceDataB02, so GetAbbr relies on AbbrConfiguration being read into
' DeviceDataB02.Address first.
Imports DRADEVIO.bt.psa.v4.DataObjectV74.ExtendMethod
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Setting.Detail.Extend
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Authentication.Setting
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Authentication.AuthStation
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.AdminSetting.Permanent.Extend
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device.Address.Extend.PairOfAddress1


Imports DRADEVIO.bt.psa.v4.SdkLibV74.ComSequence.CSDKHelpMethod
Imports DRADEVIO.bt.psa.v4.DataObjectV74.Device
Imports DRADEVIO.bt.psa.v4.SdkLibV74.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV74.ComSequence

	Public MustInherit Partial Class CSdkSequence


#Region " Member variables "







#End Region

		''' <summary>
		''' Raised before each changed TSI entry or program page name is sent, with the resource
		''' title followed by a progress text such as "3/5", meaning the third of five entries.
		''' </summary>
		Public Event NowExcutingStatus As NowExcutingStatusEventHandler



		''' <summary>
		''' 週間タイマー設定の書込
		'''  </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteWeeklyTimerSetting() As Boolean
			Dim response As String
			Dim request As String
			Dim nTimeout As Integer = 0
			Dim nRetry As Integer = 0

			' A Nothing weekly timer means there is nothing to write, and the method still reports
			' success so a caller's chain of writes goes on.
			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
				Return True
			End If

			Try
				' The whole weekly timer goes out in one request, with its message inserted as {2}
				' after the LockKey element.
				Dim permanentSettingMessage As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, Me.m_MessageNamespace, m_targetDevice)
				request = String.Format("<AppReqSetDevicePermanentSetting>" _
				  & "<RequestItem>WeeklyTimer</RequestItem>" _
				  & "<OperatorInfo>" _
				  & "<AuthKey>{0}</AuthKey>" _
				  & "</OperatorInfo>" _
				  & "<LockKey>{1}</LockKey>" _
				  & "{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, Me.m_LockKey, permanentSettingMessage)
				myLogger.XmlLog("WriteWeeklyTimerSetting_In", request)
				response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", nTimeout, nRetry, request)
				myLogger.XmlLog("WriteWeeklyTimerSetting_Out", response)

				' m_Response keeps the raw reply on success as well as on failure, so callers can
				' inspect the last exchange.
				Me.m_Response = response
				If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
					Me.log("WriteWeeklyTimerSetting", True)
				Else
					' The device's fault is parsed before GetOpenApiError runs, so that call sees
					' this response's fault.
					Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
					GetOpenApiError()
					Me.log("WriteWeeklyTimerSetting", False)
					Return False
				End If

			Catch ex As Exception
				' Any exception, such as a Nothing in the setting chain or a failing Request, is
				' logged as a failure and returns False without updating m_Fault, which may then
				' still hold an earlier fault.
				Me.log("WriteWeeklyTimerSetting", False)
				Return False
			End Try

			Return True
		End Function

		''' <summary>
		''' TSI設定の書込
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteTsiSetting() As Boolean
			' Devices that IsSparrow_1_2_SFP_Device recognises by SysObjectId skip the TSI write
			' altogether and report success.
			If DataObjectV74.CDevice.IsSparrow_1_2_SFP_Device(Me.m_targetDevice.SysObjectId) Then
				Return True
			End If

			Dim response As String
			Dim request As String
			Dim nTimeout As Integer = 0
			Dim nRetry As Integer = 0

			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
				Return True
			End If

			Dim i As Integer
			Dim excutingStatusDefailTitle As String = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
			' Denominator of the progress text, for example "/5" when TsiList holds five entries.
			Dim excutingStatusDefailTitleSub As String = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count

			Try
				For i = 0 To Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1

					' Only entries that differ from the same index in DeviceDataB02 are sent. The
					' DeviceDataB02 list must be at least as long as this one, otherwise the index
					' throws and the Catch returns False.
					If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i).Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i)) Then
						' With i = 2 and five entries the status reads the title followed by
						' "3/5".
						RaiseEvent NowExcutingStatus(excutingStatusDefailTitle & (i + 1) & excutingStatusDefailTitleSub)
						Dim permanentSettingMessage As String = CMessageUtility.GetTsiSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(i), Me.m_MessageNamespace)
						request = String.Format("<AppReqSetDevicePermanentSetting>" _
												  & "<RequestItem>Tsi</RequestItem>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<LockKey>{1}</LockKey>" _
												  & "{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, Me.m_LockKey, permanentSettingMessage)
						myLogger.XmlLog("WriteTsiSetting_In", request)
						response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", nTimeout, nRetry, request)
						myLogger.XmlLog("WriteTsiSetting_Out", response)

						Me.m_Response = response
						If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
							Me.log("WriteTsiSetting", True)
						Else
							Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
							GetOpenApiError()
							Me.log("WriteTsiSetting", False)
							' Stops at the first rejected entry; entries already acknowledged stay
							' written on the device.
							Return False
						End If
					End If
				Next

				' The second TSI list under TsiConfiguration2 is handled the same way, with its
				' own count, so the progress number restarts at 1.
				excutingStatusDefailTitleSub = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
				For i = 0 To Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1

					If Not Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i).Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i)) Then
						RaiseEvent NowExcutingStatus(excutingStatusDefailTitle & (i + 1) & excutingStatusDefailTitleSub)
						' Both lists use RequestItem Tsi; only the body builder differs,
						' GetTsi2SettingMessage here instead of GetTsiSettingMessage.
						Dim permanentSettingMessage As String = CMessageUtility.GetTsi2SettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(i), Me.m_MessageNamespace)
						request = String.Format("<AppReqSetDevicePermanentSetting>" _
												  & "<RequestItem>Tsi</RequestItem>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<LockKey>{1}</LockKey>" _
												  & "{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, Me.m_LockKey, permanentSettingMessage)
						myLogger.XmlLog("WriteTsiSetting_In", request)
						response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", nTimeout, nRetry, request)
						myLogger.XmlLog("WriteTsiSetting_Out", response)

						Me.m_Response = response
						If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
							Me.log("WriteTsiSetting", True)
						Else
							Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
							GetOpenApiError()
							Me.log("WriteTsiSetting", False)
							Return False
						End If
					End If
				Next

			Catch ex As Exception
				Me.log("WriteTsiSetting", False)
				Return False
			End Try

			Return True
		End Function

		''' <summary>
		''' 稼働日設定の書込
		''' </summary>
		Public Function WriteWorkingDaySetting() As Boolean
			Dim response As String
			Dim request As String
			Dim nTimeout As Integer = 0
			Dim nRetry As Integer = 0

			' No Nothing check and no Try here, so a missing setting or a failing Request raises
			' to the caller instead of returning False.
			Dim setting As CWorkingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
			Dim permanentSettingMessage As String
			Dim startYear As Integer = setting.WorkingDaySettingList.GetStartYear()
			Dim endYear As Integer
			Dim startMonth As Integer = setting.WorkingDaySettingList.GetStartMonth()
			endYear = setting.WorkingDaySettingList.GetEndYear()
			Dim endMonth As Integer = setting.WorkingDaySettingList.GetEndMonth()

			' Visits every month from the start month to the end month inclusive. With start 11 of
			' year Y and end 2 of year Y+1, requests go out for (Y,11), (Y,12), (Y+1,1) and
			' (Y+1,2). If the start year lies after the end year, nothing is sent and True is
			' returned.
			For i As Integer = startYear To endYear
				' In the first year the range begins at startMonth and in the last year it ends at
				' endMonth; inside one year a startMonth above endMonth gives an empty range.
				For n As Integer = If(i = startYear, startMonth, 1) To If(i = endYear, endMonth, 12)
					permanentSettingMessage = CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(i, n), Me.m_MessageNamespace)
					' One request per month, carrying Year and Month next to that month's setting
					' body.
					request = String.Format("<AppReqSetWorkingDaySetting>" _
														  & "<OperatorInfo>" _
														  & "<AuthKey>{0}</AuthKey>" _
														  & "</OperatorInfo>" _
														  & "<LockKey>{1}</LockKey>" _
														  & "<Year>{2}</Year>" _
														  & "<Month>{3}</Month>" _
														  & "{4}</AppReqSetWorkingDaySetting>", m_AuthKey, Me.m_LockKey, i, n,
														  permanentSettingMessage)
					myLogger.XmlLog("WriteWorkingDaySetting_In", request)
					response = Me.m_Req.Request("AppReqSetWorkingDaySetting", nTimeout, nRetry, request)
					myLogger.XmlLog("WriteWorkingDaySetting_Out", response)

					Me.m_Response = response
					If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
						Me.log("WriteWorkingDaySetting", True)
					Else
						Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
						GetOpenApiError()
						Me.log("WriteWorkingDaySetting", False)
						' A rejected month stops the loop; months sent before it stay written.
						Return False
					End If
				Next
			Next
			Return True
		End Function

		''' <summary>
		''' プログラムページ名の設定を行います.
		''' </summary>
		''' <returns></returns>
		''' <remarks></remarks>
		Public Function WriteProgramPageName(ByRef bActiveJobChk As Boolean) As Boolean

			' Devices that do not list AppReqSetProgramPageName among supported APIs skip this
			' step and report success.
			If Me.m_SupportApiList.Contains("AppReqSetProgramPageName") = False Then Return True

			Dim response As String
			Dim request As String
			Dim nTimeout As Integer = 0
			Dim nRetry As Integer = 0

			If Me.m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
				'タスク発行していない
				Return True
			End If

			Dim i As Integer
			Dim excutingStatusDefailTitle As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
			Dim excutingStatusDefailTitleSub As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count

			Try
				For i = 0 To Me.m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
					' As with TSI, only names that differ from DeviceDataB02 at the same index are
					' sent, and that list must be at least as long.
					If Not Me.m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(Me.m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i)) Then
						RaiseEvent NowExcutingStatus(excutingStatusDefailTitle & (i + 1) & excutingStatusDefailTitleSub)
						Dim data As CProgramPageName = Me.m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
						' With bActiveJobChk set, the request carries ActiveJobCheck true in place
						' of the LockKey element; otherwise it carries the LockKey. The ByRef flag
						' is only read here.
						If bActiveJobChk Then
							' The name passes through ToSafeHtml before it is placed inside the
							' Name element.
							request = String.Format("<AppReqSetProgramPageName>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<Index>{1}</Index>" _
												  & "<Name>{2}</Name>" _
												  & "<ActiveJobCheck>{3}</ActiveJobCheck>" _
												  & "</AppReqSetProgramPageName>", Me.m_AuthKey, data.Index, CMessageUtility.ToSafeHtml(data.Name), "true")
						Else
							request = String.Format("<AppReqSetProgramPageName>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<Index>{1}</Index>" _
												  & "<Name>{2}</Name>" _
												  & "<LockKey>{3}</LockKey>" _
												  & "</AppReqSetProgramPageName>", Me.m_AuthKey, data.Index, CMessageUtility.ToSafeHtml(data.Name), Me.m_LockKey)
						End If

						myLogger.XmlLog("WriteProgramPageName_In", request)
						response = Me.m_Req.Request("AppReqSetProgramPageName", nTimeout, nRetry, request)
						myLogger.XmlLog("WriteProgramPageName_Out", response)

						Me.m_Response = response
						If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
							Me.log("WriteProgramPageName", True)
						Else
							Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
							GetOpenApiError()
							Me.log("WriteProgramPageName", False)
							Return False
						End If
						' Clears only the local reference; the entry in ProgramPageNameList is
						' untouched.
						data = Nothing
					End If
				Next

			Catch ex As Exception
				Me.log("WriteProgramPageName", False)
				Return False
			End Try
			Return True
		End Function

		''' <summary>
		''' 認証設定画面表示条件の取得を行います.
		''' </summary>
		''' <returns>取得結果(成功/失敗)</returns>
		''' <remarks></remarks>
		Public Function GetAuthCapability() As Boolean
			' This request carries no AuthKey or LockKey.
			Dim sRequest As String = "<AppReqGetAuthCapability />"
			Dim response As String
			Dim nConnectionTimeout As Integer = 0
			Dim nCommandTimeout As Integer = 0

			Try
				myLogger.XmlLog("GetAuthCapability_In", sRequest)
				response = Me.m_Req.Request("AppReqGetAuthCapability", nConnectionTimeout, nCommandTimeout, sRequest)
				myLogger.XmlLog("GetAuthCapability_Out", response)
				Me.m_Response = response

				If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
					' Parses the ack into DeviceDataB02.Authentication.AuthCapability; a parse
					' failure returns False without setting m_Fault.
					If CMessageUtility.SetAuthCapability(response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) = False Then
						Return False
					End If
				Else
					Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
			Catch ex As Exception
				' Exceptions are swallowed without a log entry, unlike the write methods.
				Return False
			End Try
			Return True
		End Function


		Public Function GetAbbrConfiguration() As Boolean
			Dim sRequest As String = String.Format("<AppReqGetAbbrConfiguration>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "</AppReqGetAbbrConfiguration>", m_AuthKey)
			Dim response As String
			Dim nConnectionTimeout As Integer = 0
			Dim nCommandTimeout As Integer = 0

			Try
				myLogger.XmlLog("GetAbbrConfiguration_In", sRequest)
				response = Me.m_Req.Request("AppReqGetAbbrConfiguration", nConnectionTimeout, nCommandTimeout, sRequest)
				myLogger.XmlLog("GetAbbrConfiguration_Out", response)
				Me.m_Response = response

				If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
					' The configuration is parsed into DeviceDataB02.Address, and IsVLANEnable is
					' passed along to the parser.
					If CMessageUtility.SetAddressConfiguration(response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address, m_targetDevice.IsVLANEnable) = False Then
						Return False
					End If
				Else
					Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
			Catch ex As Exception
				Return False
			End Try
			Return True
		End Function


		Protected Function isSupportAbbr() As Boolean
			Try
				' Convert.ToBoolean on the Support value: "true" or "false" in any case parse, and
				' any other text throws a FormatException. That, and any Nothing along the chain,
				' is turned into False by the Catch.
				Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
			Catch ex As Exception
				Return False
			End Try
		End Function

		Protected Function isSupportPhotoData() As Boolean
			' With no supported-API list loaded, every API-list check reports unsupported.
			If m_SupportApiList Is Nothing = True Then Return False
			Return (m_SupportApiList.Contains("AppReqSetPhotoData"))
		End Function

		Protected Function isSupportGetSmime() As Boolean
			If m_SupportApiList Is Nothing = True Then Return False
			Return (m_SupportApiList.Contains("AppReqGetSMime"))
		End Function
		Protected Function isSupportGetSmimeForProramKey() As Boolean
			If Me.isSupportGetSmime() = False Then Return False
			' Major and minor are folded into one number, so 3.2 gives 302 and passes, 3.1 gives
			' 301 and fails, and 4.0 gives 400 and passes.
			If CInt(m_OapVersion.Major) * 100 + CInt(m_OapVersion.Minor) >= 302 Then
				Return True
			Else
				Return False
			End If
		End Function
		Protected Function isSupportSetSmime() As Boolean
			If m_SupportApiList Is Nothing = True Then Return False
			Return (m_SupportApiList.Contains("AppReqSetSMime"))
		End Function
		Protected Function isSupportSetSmimeForProramKey() As Boolean
			If Me.isSupportSetSmime() = False Then Return False
			' Same version rule as the get side: AppReqSetSMime must be listed and the version
			' must reach 302.
			If CInt(m_OapVersion.Major) * 100 + CInt(m_OapVersion.Minor) >= 302 Then
				Return True
			Else
				Return False
			End If
		End Function

		Protected Function isSupportDeleteSmime() As Boolean
			If m_SupportApiList Is Nothing = True Then Return False
			Return (m_SupportApiList.Contains("AppReqDeleteSMime"))
		End Function

		Protected Function isSupportBox() As Boolean
			' Box support follows whether the HDD loading option is installed.
			Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
		End Function

		Protected Function isSupportInternetFax() As Boolean
			Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
		End Function

		Protected Function IsSupportReferLicence() As Boolean
			' Only the major version counts, so any 3.x or later passes.
			If m_OapVersion.Major >= 3 Then
				Return True
			Else
				Return False
			End If
		End Function

		Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean
			' Matches the send mode text exactly, case included. Email, Ftp, Smb and IPFaxT38 are
			' always accepted, fax variants need their matching support flag, the three box modes
			' need an installed HDD, and any other mode is rejected.
			Select Case abbr.SendConfiguration.AddressInfo.SendMode
				Case "Email"
					Return True
				Case "Ftp"
					Return True
				Case "Smb"
					Return True
				Case "Fax"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = False Then Return False
					Return True
				Case "Ifax"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = False Then Return False
					Return True
				Case "SipFax"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False Then Return False
					Return True

				Case "IPAddressFax"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False Then Return False
					Return True

				Case "Box"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then Return False
					Return True
				Case "BoxBody"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then Return False
					Return True
				Case "BoxFiery"
					If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = False Then Return False
					Return True
				Case "IPFaxT38"
					Return True
				Case Else
					Return False
			End Select
		End Function

		Protected Function isSupportGroupAbbr() As Boolean
			' No Try here, unlike isSupportAbbr, so a Support value that cannot be converted
			' throws to the caller.
			Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
		End Function

		Protected Function isSupportProgramKey() As Boolean
			Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
		End Function

		Protected Function isMactAddress() As Boolean
			Dim flg As Boolean = False
			' True when any external certificate's subject e-mail equals the admin address by
			' exact, case-sensitive comparison; an empty list gives False.
			For i As Integer = 0 To Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
				If Me.m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(i).SubjectEmailAddress.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
					flg = True
					Exit For
				End If
			Next
			Return flg
		End Function


		Public Function GetProgramKeyConfiguration() As Boolean
			Dim sRequest As String = String.Format("<AppReqGetProgramKeyConfiguration>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "</AppReqGetProgramKeyConfiguration>", m_AuthKey)
			Dim response As String
			Dim nConnectionTimeout As Integer = 0
			Dim nCommandTimeout As Integer = 0

			Try
				myLogger.XmlLog("GetProgramKeyConfiguration_In", sRequest)
				response = Me.m_Req.Request("AppReqGetProgramKeyConfiguration", nConnectionTimeout, nCommandTimeout, sRequest)
				myLogger.XmlLog("GetProgramKeyConfiguration_Out", response)
				Me.m_Response = response

				If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
					' Uses the same SetAddressConfiguration parser as GetAbbrConfiguration,
					' writing into DeviceDataB02.Address.
					If CMessageUtility.SetAddressConfiguration(response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address, m_targetDevice.IsVLANEnable) = False Then
						Return False
					End If
				Else
					Me.m_Fault = CMessageUtility.GetFault(response, Me.m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If
			Catch ex As Exception
				Return False
			End Try
			Return True
		End Function

		Public Function GetAbbr() As Boolean
			' If abbreviations are unsupported, the collection is left as it is and success is
			' reported.
			If Not Me.isSupportAbbr Then
				Return True
			End If

			Dim totalStr As String
			Dim totalCnts As Integer = 0
			Dim condition As String
			' Unlike the other calls, Request receives totalCnts = 0 and nTimeout = 1000 in its
			' second and third positions.
			Dim nTimeout As Integer = 1000

			Dim obtainStart As Integer
			Dim obtainLenth As Integer = 100

			Dim searchKey As String = "None"
			Dim useAbbrOnly As String = "false"

			Try
				' Rebuilds the collection from scratch and pre-fills one default entry per slot,
				' so a MaxValue of "500" yields AbbrNo "1" through "500". A non-numeric MaxValue
				' makes Integer.Parse throw, and the method returns False.
				Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
				Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection
				Dim i As Integer
				For i = 1 To Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
					Dim abb As New DataObjectV74.Device.Address.CAbbr
					abb.SetDefault(True)
					abb.AbbrNo = i.ToString
					Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abb.Copy)
				Next

				' Fetches at most 20 pages of 100 entries, so offsets up to 2000. Start is (page -
				' 1) * 100 + 1, giving 1, 101, 201 and so on.
				For page As Integer = 1 To 20
					obtainStart = ((page - 1) * obtainLenth) + 1
					' Lists all entries with SearchKey None and WellUse false, and requests the
					' backup form of the data.
					condition = String.Format(
													"<AppReqGetAbbr>" _
												  & "<OperatorInfo>" _
												  & "<AuthKey>{0}</AuthKey>" _
												  & "</OperatorInfo>" _
												  & "<AbbrListCondition>" _
												  & "<SearchKey>{1}</SearchKey>" _
												  & "<WellUse>{2}</WellUse>" _
												  & "<ObtainCondition>" _
												  & "<Type>OffsetList</Type>" _
												  & "<OffsetRange>" _
												  & "<Start>{3}</Start>" _
												  & "<Length>{4}</Length>" _
												  & "</OffsetRange>" _
												  & "</ObtainCondition>" _
												  & "<BackUp>true</BackUp>" _
												  & "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" _
												  & "</AbbrListCondition>" _
												  & "</AppReqGetAbbr>",
												  m_AuthKey, searchKey, useAbbrOnly, obtainStart, obtainLenth)
					myLogger.XmlLog("GetAbbr_In", condition)
					totalStr = Me.m_Req.Request("AppReqGetAbbr", totalCnts, nTimeout, condition)
					myLogger.XmlLog("GetAbbr_Out", totalStr)

					Me.m_Response = totalStr

					If CMessageUtility.IsAck(totalStr, Me.m_MessageNamespace) Then
						' Paging stops once a page yields fewer than 100 entries by SetAbbrList's
						' count. With 250 entries, page 3 yields 50 and ends the loop; with
						' exactly 200, page 3 yields 0.
						If CMessageUtility.SetAbbrList(totalStr, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection) < obtainLenth Then
							Exit For
						End If
					Else
						' A fault on a later page returns False, with the collection holding the
						' defaults plus the pages parsed so far.
						Me.m_Fault = CMessageUtility.GetFault(totalStr, Me.m_MessageNamespace)
						GetOpenApiError()
						Return False
					End If
				Next

				' Box names are applied only when UserBoxList has been loaded, so the box data has
				' to be read before this call for names to appear.
				If Not Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
					'ボックス名の代入
					CMessageUtility.SetBoxNameToAbbr(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
				End If
				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

	End Class

End Namespace

' Pushes settings held in m_targetDevice.DeviceData to the device through m_Req, one request per
' method. The data covered is the permanent System, Panel, Scan and top-menu sections, the device
' general info, the OpenAPI application and group lists, group affiliation, and application and
' group icons. Each method wraps the current m_AuthKey and m_LockKey with an XML fragment from
' CMessageUtility, logs the body, sends it, stores the reply in m_Response and tests it with
' IsAck; a non-ack sets m_Fault, calls GetOpenApiError and returns False. Icon uploads first write
' a temporary attachment file and remove it afterwards. The top-menu methods compare DeviceData
' with DeviceDataB02 position by position and send only the differing OpenapiAppGroup entries.
Imports DRADEVIO.bt.psa.v4.Data.Utility

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Document
Imports DRADEVIO.bt.psa.v4.DataObjectV521.StorageSpace
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CLogSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CLanguageMessageSetting.LanguageMessage
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CLanguageMessageSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CLanguageMessageSetting.EmbeddedMessage
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CAuthSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CFunctionPermissionSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV521.CRemoteCopySetting


Imports DRADEVIO.bt.psa.v4.Data
Imports System.IO
Imports ICSharpCode.SharpZipLib.Zip
Imports DRADEVIO.bt.psa.v4.Utility.CXMLUtility
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV521.ComSequence

	''' <summary>CopyPaste Sequence base Class </summary>
	''' <remarks></remarks>
	Partial Public MustInherit Class CSdkSequence

#Region "Member"


#End Region

#Region "SetLocation"

		''' <summary>Setlocation Operation </summary>
		''' <returns>Operation result</returns>
		''' <remarks></remarks>
		Public Function WriteSystemSetting() As Boolean

			' TimeoutValue and MillisecondsTimeoutValue stay 0 and are passed unchanged to
			' m_Req.Request; every method in this file declares and passes them the same way.
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' A missing System section means there is nothing to write, so the method returns True
			' without sending; the other Write methods use the same rule that Nothing counts as
			' success.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting Is Nothing) Then

				Return True

			End If


			Try

				'Create request message
				Dim PermanentSettingSystemMessage As String = CMessageUtility.GetPermanentSettingSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting, Me.m_MessageNamespace)
				' The credentials go under OperatorInfo and the lock key sits beside them. The
				' System fragment is appended verbatim as {2}. RequestItem selects the permanent
				' section to update, so one AppReqSetDevicePermanentSetting request serves System,
				' Panel, Scan and PanelTopMenu.
				Dim MessageBody As String = String.Format( _
								 "<AppReqSetDevicePermanentSetting>" & _
										"<RequestItem>System</RequestItem>" & _
										"<OperatorInfo>" & _
										  "<AuthKey>{0}</AuthKey>" & _
										"</OperatorInfo>" & _
										 "<LockKey>{1}</LockKey>" & _
										"{2}" & _
									"</AppReqSetDevicePermanentSetting>" _
							, Me.m_AuthKey, Me.m_LockKey, PermanentSettingSystemMessage)

				' The request and the reply are both logged under a method-specific _In/_Out tag
				' pair before the ack check, so failed replies are recorded too.
				Me.myLogger.XmlLog("WriteSystemSetting_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteSystemSetting_Out", Message)

				'Save response
				Me.m_Response = Message

				' m_Response was set just before this check, so it holds the raw reply on both
				' success and failure. If Request throws instead, m_Response keeps the previous
				' call's reply and m_Fault is left as it was.
				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteSystemSetting", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					' m_Fault is assigned from the reply before GetOpenApiError runs; every method
					' here keeps this order.
					Me.GetOpenApiError()
					Me.log("WriteSystemSetting", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				' Any exception from building the fragment, logging or the request ends here as a
				' logged failure and False; nothing is rethrown from inside the Try.
				Me.log("WriteSystemSetting", False)
				Return False
			End Try

		End Function

		''' <summary>Setlocation Operation </summary>
		''' <returns>Operation result</returns>
		''' <remarks></remarks>
		Public Function WritePanelSetting() As Boolean

			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' This check covers only the Panel object itself; the OpenAPI app data and the
			' top-menu list under Panel are sent by their own requests further down.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel Is Nothing) Then

				Return True

			End If


			Try

				'Create request message
				Dim PermanentSettingPanelMessage As String = CMessageUtility.GetPermanentSettingPanelMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel, Me.m_MessageNamespace)
				' This body is the same as in WriteSystemSetting except for RequestItem Panel and
				' the fragment from GetPermanentSettingPanelMessage.
				Dim MessageBody As String = String.Format( _
								 "<AppReqSetDevicePermanentSetting>" & _
										"<RequestItem>Panel</RequestItem>" & _
										"<OperatorInfo>" & _
										  "<AuthKey>{0}</AuthKey>" & _
										"</OperatorInfo>" & _
										 "<LockKey>{1}</LockKey>" & _
										"{2}" & _
									"</AppReqSetDevicePermanentSetting>" _
							, Me.m_AuthKey, Me.m_LockKey, PermanentSettingPanelMessage)

				Me.myLogger.XmlLog("WritePanelSetting_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WritePanelSetting_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WritePanelSetting", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WritePanelSetting", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WritePanelSetting", False)
				Return False
			End Try

		End Function

		''' <summary>Set OpenAPI AppList</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WriteOpenapiAppList() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' Panel and OpenapiAppSetting are dereferenced here, before the Try, so a Nothing at
			' either level raises to the caller instead of returning False. An empty but
			' non-Nothing list is still built and sent.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) Then

				Return True

			End If

			Try
				'Create request message
				Dim sMessageBody As String = CMessageUtility.GetOpenapiAppList(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList, Me.m_MessageNamespace)
				' ApplicationList App marks this AppReqSetOpenapiAppSetting body as the
				' application list; WriteOpenapiAppGroupList sends the same request name with
				' Group.
				Dim MessageBody As String = String.Format( _
				"<AppReqSetOpenapiAppSetting>" & _
					"<OperatorInfo>" & _
					  "<AuthKey>{0}</AuthKey>" & _
					"</OperatorInfo>" & _
					"<LockKey>{1}</LockKey>" & _
					"<ApplicationList>App</ApplicationList>" & _
					"{2}" & _
				"</AppReqSetOpenapiAppSetting>" _
		, Me.m_AuthKey, Me.m_LockKey, sMessageBody)

				Me.myLogger.XmlLog("WriteOpenapiAppList_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetOpenapiAppSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteOpenapiAppList_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteOpenapiAppList", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteOpenapiAppList", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WriteOpenapiAppList", False)
				Return False
			End Try
		End Function

		''' <summary>Delete  Openapi App Icon</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function DeleteOpenapiAppIcon_App() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) OrElse Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count = 0 Then

				Return True

			End If

			' The delete is sent only when the first entry has no icon registered.
			' WriteOpenapiAppIcon_App uploads only when it has one, so for this list exactly one
			' of the two sends a request. Only entry 0 is consulted, and an empty list counts as
			' nothing to send; this indexing runs before the Try.
			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration Then

				Return True

			End If

			' The delete body carries no icon data and no group index; ApplicationList App alone
			' targets the application icon.
			Try
				'Create request message
				Dim MessageBody As String = String.Format( _
				"<AppReqDeleteOpenapiAppIcon>" & _
					"<OperatorInfo>" & _
					  "<AuthKey>{0}</AuthKey>" & _
					"</OperatorInfo>" & _
					"<LockKey>{1}</LockKey>" & _
					"<ApplicationList>App</ApplicationList>" & _
				"</AppReqDeleteOpenapiAppIcon>" _
		, Me.m_AuthKey, Me.m_LockKey)

				Me.myLogger.XmlLog("DeleteOpenapiAppIcon_App_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqDeleteOpenapiAppIcon", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("DeleteOpenapiAppIcon_App_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("DeleteOpenapiAppIcon_App", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("DeleteOpenapiAppIcon_App", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("DeleteOpenapiAppIcon_App", False)
				Return False
			End Try
		End Function

		''' <summary>Set OpenAPI App Icon</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WriteOpenapiAppIcon_App() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0
			Dim IconDataTempFileName As String = ""
			' The same 15414 is passed to MakeAttachDataFile_IconData and also written literally
			' into the FileSize element below, so the two must be changed together.
			Dim FileSize As Integer = 15414

			'Check if Setlocation Data exists
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList Is Nothing) OrElse Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList.Count = 0 Then

				Return True

			End If

			' Entry 0 supplies both the flag tested here and the IconData uploaded below; no other
			' entry of OpenapiAppList is consulted.
			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IsIconRegistration = False Then

				Return True

			End If

			' The flag checks above read entry 0 outside the Try. Inside it, a failure while
			' writing the attachment file returns False, just as a request failure does.
			Try

				'Create archive image file
				IconDataTempFileName = String.Format(Me.m_DataFolder + "Icontemp_App_{0}" + ".bin", Me.m_rnd.Next())
				' The temp name is m_DataFolder followed directly by Icontemp_App_, a random
				' integer and .bin; for example, Next() returning 48213 gives m_DataFolder &
				' "Icontemp_App_48213.bin". m_DataFolder therefore needs a trailing separator for
				' the file to land inside the folder. The name is assigned before the file is
				' written, so the Finally block can also remove a partly written file.
				CMessageUtility.MakeAttachDataFile_IconData(IconDataTempFileName, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppList(0).IconData, FileSize)

				'Create request data
				Dim MessageBody As String = String.Format( _
				"<AppReqSetOpenapiAppIcon>" & _
					"<OperatorInfo>" & _
					  "<AuthKey>{0}</AuthKey>" & _
					"</OperatorInfo>" & _
					"<LockKey>{1}</LockKey>" & _
					"<ApplicationList>App</ApplicationList>" & _
					"<FileSize>15414</FileSize>" & _
				"</AppReqSetOpenapiAppIcon>" _
		, Me.m_AuthKey, Me.m_LockKey)

				' The XML body holds only metadata. The icon bytes travel as the attachment file
				' named in the Request call below, which also passes the extra True argument.
				Me.myLogger.XmlLog("WriteOpenapiAppIcon_App_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetOpenapiAppIcon", TimeoutValue, MillisecondsTimeoutValue, MessageBody, IconDataTempFileName, True)

				Me.myLogger.XmlLog("WriteOpenapiAppIcon_App_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteOpenapiAppIcon_App", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteOpenapiAppIcon_App", False)
					Return False
				End If

				Return True

			Catch oExcept As System.Exception

				Me.log("WriteOpenapiAppIcon_App", False)
				Return False
			Finally

				' Delete Temp file
				If Not IconDataTempFileName Is Nothing AndAlso Not "".Equals(IconDataTempFileName) Then
					' Finally runs after both Return statements and after the Catch, so the temp
					' file is removed on success, non-ack and exception alike. A failed delete is
					' swallowed, so cleanup cannot change the returned result. An empty name means
					' no file was started and is skipped.
					If System.IO.File.Exists(IconDataTempFileName) Then
						Try
							System.IO.File.Delete(IconDataTempFileName)
						Catch ex As Exception
						End Try
					End If
				End If

			End Try

		End Function

		''' <summary>Set OpenAPI AppGroupList</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WriteOpenapiAppGroupList() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' Only a Nothing group list is skipped. As with the application list, Panel and
			' OpenapiAppSetting are dereferenced before the Try.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList Is Nothing) Then

				Return True

			End If

			Try

				'Create request message

				Dim sMessage As String = CMessageUtility.GetOpenapiAppGroup(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList, Me.m_MessageNamespace)
				' ApplicationList Group selects the group list within the shared
				' AppReqSetOpenapiAppSetting request, and the fragment comes from
				' GetOpenapiAppGroup.
				Dim MessageBody As String = String.Format( _
					"<AppReqSetOpenapiAppSetting>" & _
						"<OperatorInfo>" & _
						  "<AuthKey>{0}</AuthKey>" & _
						"</OperatorInfo>" & _
						"<LockKey>{1}</LockKey>" & _
						"<ApplicationList>Group</ApplicationList>" & _
					"{2}" & _
					"</AppReqSetOpenapiAppSetting>" _
			, Me.m_AuthKey, Me.m_LockKey, sMessage)

				Me.myLogger.XmlLog("WriteOpenapiAppGroupList_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetOpenapiAppSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteOpenapiAppGroupList_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteOpenapiAppGroupList", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteOpenapiAppGroupList", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WriteOpenapiAppGroupList", False)
				Return False
			End Try
		End Function

		''' <summary>Set OpenAPI Group Icon</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WriteOpenapiAppIcon_Group(ByVal sIndex As String) As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0
			Dim IconDataTempFileName As String = ""
			Dim Index As Integer
			Dim FileSize As Integer = 15414

			' sIndex is 1-based: "3" reads OpenapiAppGroupList(2), and the string itself is sent
			' in the Index element. The conversion and indexing happen before the Try, so a
			' non-numeric string, "0" or a value past the end of the list raises to the caller
			' rather than returning False.
			Index = Convert.ToInt32(sIndex)

			'Check if Setlocation Data exists
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1) Is Nothing) Then

				Return True

			End If

			' Upload happens only for a group flagged IsIconRegistration.
			' DeleteOpenapiAppIcon_Group returns early on the opposite flag for the same index, so
			' for one group exactly one of the two sends a request.
			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IsIconRegistration = False Then

				Return True

			End If

			Try

				'Create archive image file
				IconDataTempFileName = String.Format(Me.m_DataFolder + "Icontemp_App_{0}" + ".bin", Me.m_rnd.Next())
				' Group icons reuse the Icontemp_App_ prefix, so only the random number keeps app
				' and group temp file names apart.
				CMessageUtility.MakeAttachDataFile_IconData(IconDataTempFileName, Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IconData, FileSize)

				'Create request data
				Dim MessageBody As String = String.Format( _
				"<AppReqSetOpenapiAppIcon>" & _
					"<OperatorInfo>" & _
					  "<AuthKey>{0}</AuthKey>" & _
					"</OperatorInfo>" & _
					"<LockKey>{1}</LockKey>" & _
					"<ApplicationList>Group</ApplicationList>" & _
					"<OpenapiAppGroup>" & _
					"<Index>{2}</Index>" & _
					"</OpenapiAppGroup>" & _
					"<FileSize>15414</FileSize>" & _
				"</AppReqSetOpenapiAppIcon>" _
		, Me.m_AuthKey, Me.m_LockKey, sIndex)

				' The Index element carries sIndex as given rather than the converted integer, so
				' whatever text passed Convert.ToInt32 is what the device receives.
				Me.myLogger.XmlLog("WriteOpenapiAppIcon_Group_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetOpenapiAppIcon", TimeoutValue, MillisecondsTimeoutValue, MessageBody, IconDataTempFileName, True)

				Me.myLogger.XmlLog("WriteOpenapiAppIcon_Group_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteOpenapiAppIcon_Group", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteOpenapiAppIcon_Group", False)
					Return False
				End If

				Return True

			Catch oExcept As System.Exception

				Me.log("WriteOpenapiAppIcon_Group", False)
				Return False
			Finally

				' Delete Temp file
				If Not IconDataTempFileName Is Nothing AndAlso Not "".Equals(IconDataTempFileName) Then
					If System.IO.File.Exists(IconDataTempFileName) Then
						Try
							System.IO.File.Delete(IconDataTempFileName)
						Catch ex As Exception
						End Try
					End If
				End If

			End Try

		End Function

		''' <summary>Delete  Openapi Group Icon</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function DeleteOpenapiAppIcon_Group(ByVal GroupIndex As String) As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0
			Dim Index As Integer

			' GroupIndex follows the same 1-based rule as in WriteOpenapiAppIcon_Group: "1" reads
			' entry 0 and is sent unchanged as Index. The lookups before the Try raise to the
			' caller on a bad index.
			Index = Convert.ToInt32(GroupIndex)

			'Check if Setlocation Data exists
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1) Is Nothing) Then

				Return True

			End If

			' A registered icon means the upload method applies for this group, so no delete is
			' sent and the result is success.
			If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.OpenapiAppSetting.OpenapiAppGroupList(Index - 1).IsIconRegistration Then

				Return True

			End If

			Try
				'Create request message
				Dim MessageBody As String = String.Format( _
				"<AppReqDeleteOpenapiAppIcon>" & _
					"<OperatorInfo>" & _
					  "<AuthKey>{0}</AuthKey>" & _
					"</OperatorInfo>" & _
					"<LockKey>{1}</LockKey>" & _
					"<ApplicationList>Group</ApplicationList>" & _
					"<OpenapiAppGroup>" & _
					"<Index>{2}</Index>" & _
					"</OpenapiAppGroup>" & _
					"<FileSize>15414</FileSize>" & _
				"</AppReqDeleteOpenapiAppIcon>" _
		, Me.m_AuthKey, Me.m_LockKey, GroupIndex)

				Me.myLogger.XmlLog("DeleteOpenapiAppIcon_Group_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqDeleteOpenapiAppIcon", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("DeleteOpenapiAppIcon_Group_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("DeleteOpenapiAppIcon_Group", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("DeleteOpenapiAppIcon_Group", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("DeleteOpenapiAppIcon_Group", False)
				Return False
			End Try
		End Function

		''' <summary>Set GroupAffiliationAppList</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WriteGroupAffiliationAppList() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' Affiliation data sits directly under Panel rather than under OpenapiAppSetting. It
			' is sent with its own AppReqSetOpenapiAppGroupAffiliation request, which has no
			' ApplicationList element.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList Is Nothing) Then

				Return True

			End If

			Try

				'Create request message

				Dim sMessage As String = CMessageUtility.GetGroupAffiliationAppList(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.GroupAffiliationAppList, Me.m_MessageNamespace)
				Dim MessageBody As String = String.Format( _
					"<AppReqSetOpenapiAppGroupAffiliation>" & _
						"<OperatorInfo>" & _
						  "<AuthKey>{0}</AuthKey>" & _
						"</OperatorInfo>" & _
						"<LockKey>{1}</LockKey>" & _
					"{2}" & _
					"</AppReqSetOpenapiAppGroupAffiliation>" _
			, Me.m_AuthKey, Me.m_LockKey, sMessage)

				Me.myLogger.XmlLog("WriteGroupAffiliationAppList_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetOpenapiAppGroupAffiliation", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteGroupAffiliationAppList_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteOpenapiAppGroupList", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteOpenapiAppGroupList", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WriteOpenapiAppGroupList", False)
				Return False
			End Try
		End Function

		''' <summary>Set PanelTopMenuList</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function WritePanelTopMenuList() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0
			' This local list collects only the entries to send; it is created fresh on each call,
			' so nothing carries over between calls.
			Dim m_PanelTopMenuList As New CPanelTopMenuList

			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing) Then

				Return True

			End If

			Try

				Dim i As Integer
				Dim PanelTopMenuCompareB02 As CPanelTopMenu
				' The loop walks DeviceData's top-menu list by position. It keeps an entry only
				' when its SelectFunction is exactly "OpenapiAppGroup", DeviceDataB02 has an entry
				' at the same position, and the two differ by Equals. Example: DeviceData has 3
				' OpenapiAppGroup entries and DeviceDataB02 has 2, with entry 0 equal. Only entry
				' 1 is sent, because entry 0 matches and entry 2 has no counterpart.
				For i = 0 To CInt(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1)
					PanelTopMenuCompareB02 = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
					' The string comparison is case-sensitive, and a Nothing SelectFunction throws
					' here, which the Catch turns into False.
					If PanelTopMenuCompareB02.SelectFunction.Equals("OpenapiAppGroup") Then
						If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
							If Not PanelTopMenuCompareB02.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) Then
								m_PanelTopMenuList.Add(PanelTopMenuCompareB02)
							End If
						End If
					End If
				Next

				' If no differing group entry was found, no request is sent and the call reports
				' success.
				If m_PanelTopMenuList.Count = 0 Then
					Return True
				End If
				'Create request message

				Dim sMessageBody As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(m_PanelTopMenuList, Me.m_MessageNamespace)
				' Only the collected subset is serialized into the PanelTopMenu fragment, not the
				' whole top-menu list.
				Dim MessageBody As String = String.Format( _
					"<AppReqSetDevicePermanentSetting>" & _
						"<RequestItem>PanelTopMenu</RequestItem>" & _
						"<OperatorInfo>" & _
						  "<AuthKey>{0}</AuthKey>" & _
						"</OperatorInfo>" & _
						"<LockKey>{1}</LockKey>" & _
						"{2}" & _
					"</AppReqSetDevicePermanentSetting>" _
				, Me.m_AuthKey, Me.m_LockKey, sMessageBody)

				Me.myLogger.XmlLog("WritePanelTopMenuList_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WritePanelTopMenuList_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WritePanelTopMenuList", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WritePanelTopMenuList", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WritePanelTopMenuList", False)
				Return False
			End Try

		End Function

		''' <summary>Delete PanelTopMenuList</summary>
		''' <returns>Terminated Normally</returns>
		''' <remarks></remarks>
		Public Function DeletePanelTopMenuList() As Boolean
			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0
			Dim m_PanelTopMenuList As New CPanelTopMenuList

			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList Is Nothing) Then

				Return True

			End If
			Try

				Dim i As Integer
				Dim PanelTopMenuCompareB02 As CPanelTopMenu

				' This pass walks DeviceDataB02 instead. A position is taken when DeviceData also
				' has it, the two entries differ, and the B02 entry is an OpenapiAppGroup. That
				' entry is queued with SelectFunction None and empty Application and
				' OpenapiAppGroupId. Example: B02 entry 1 is OpenapiAppGroup and DeviceData entry
				' 1 differs, so entry 1 is sent as None.
				For i = 0 To CInt(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count - 1)
					PanelTopMenuCompareB02 = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)
					If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList.Count > i Then
						If Not PanelTopMenuCompareB02.Equals(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList(i)) Then
							If PanelTopMenuCompareB02.SelectFunction.Equals("OpenapiAppGroup") Then
								PanelTopMenuCompareB02.SelectFunction = "None"
								PanelTopMenuCompareB02.Application = ""
								PanelTopMenuCompareB02.OpenapiAppGroupId = ""
								m_PanelTopMenuList.Add(PanelTopMenuCompareB02)
							End If
						End If
					End If
				Next

				' Nothing to clear means no request and a True result, as in
				' WritePanelTopMenuList.
				If m_PanelTopMenuList.Count = 0 Then
					Return True
				End If
				'Create request message
				Dim sMessageBody As String = CMessageUtility.GetPermanentSettingPanelTopMenuList(m_PanelTopMenuList, Me.m_MessageNamespace)
				' This is the same PanelTopMenu write as in WritePanelTopMenuList. It differs only
				' in which entries are chosen and in their blanked fields.
				Dim MessageBody As String = String.Format( _
					"<AppReqSetDevicePermanentSetting>" & _
						"<RequestItem>PanelTopMenu</RequestItem>" & _
						"<OperatorInfo>" & _
						  "<AuthKey>{0}</AuthKey>" & _
						"</OperatorInfo>" & _
						"<LockKey>{1}</LockKey>" & _
						"{2}" & _
					"</AppReqSetDevicePermanentSetting>" _
				, Me.m_AuthKey, Me.m_LockKey, sMessageBody)

				Me.myLogger.XmlLog("WritePanelTopMenuList_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WritePanelTopMenuList_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("DeletePanelTopMenuList", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("DeletePanelTopMenuList", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("DeletePanelTopMenuList", False)
				Return False
			End Try

		End Function


		''' <summary>Setlocation Operation </summary>
		''' <returns>Operation result</returns>
		''' <remarks></remarks>
		Public Function WriteDeviceGeneralSetting() As Boolean

			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' The source here is DeviceDetailInfo rather than PermanentSetting. It goes out as
			' AppReqSetDeviceInfoDetail, again with RequestItem System, built from
			' GetDeviceInfoDetailSystemMessage.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo Is Nothing) Then

				Return True

			End If


			Try

				'Create request message
				Dim DeviceInfoDetailSystemMessage As String = CMessageUtility.GetDeviceInfoDetailSystemMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo, Me.m_MessageNamespace)
				Dim MessageBody As String = String.Format( _
								 "<AppReqSetDeviceInfoDetail>" & _
										"<RequestItem>System</RequestItem>" & _
										"<OperatorInfo>" & _
										  "<AuthKey>{0}</AuthKey>" & _
										"</OperatorInfo>" & _
										 "<LockKey>{1}</LockKey>" & _
										"{2}" & _
									"</AppReqSetDeviceInfoDetail>" _
							, Me.m_AuthKey, Me.m_LockKey, DeviceInfoDetailSystemMessage)

				Me.myLogger.XmlLog("WriteDeviceGeneralSetting_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDeviceInfoDetail", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteDeviceGeneralSetting_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteDeviceGeneralSetting", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteDeviceGeneralSetting", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WriteDeviceGeneralSetting", False)
				Return False
			End Try

		End Function

		''' <summary>Setlocation Operation </summary>
		''' <returns>Operation result</returns>
		''' <remarks></remarks>
		Public Function WriteScanSetting() As Boolean

			Dim TimeoutValue As Integer = 0
			Dim MillisecondsTimeoutValue As Integer = 0

			' As with System and Panel, the scan section is skipped only when the whole Scan
			' object is Nothing.
			If (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing) Then

				Return True

			End If


			Try

				'Create request message
				Dim PermanentSettingScanMessage As String = CMessageUtility.GetPermanentSettingScanMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, Me.m_MessageNamespace)
				' RequestItem Scan routes the fragment from GetPermanentSettingScanMessage to the
				' scan section of the same permanent-setting request.
				Dim MessageBody As String = String.Format( _
								 "<AppReqSetDevicePermanentSetting>" & _
										"<RequestItem>Scan</RequestItem>" & _
										"<OperatorInfo>" & _
										  "<AuthKey>{0}</AuthKey>" & _
										"</OperatorInfo>" & _
										 "<LockKey>{1}</LockKey>" & _
										"{2}" & _
									"</AppReqSetDevicePermanentSetting>" _
							, Me.m_AuthKey, Me.m_LockKey, PermanentSettingScanMessage)

				Me.myLogger.XmlLog("WriteScanSetting_In", MessageBody)

				'Function call
				Dim Message As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", TimeoutValue, MillisecondsTimeoutValue, MessageBody)

				Me.myLogger.XmlLog("WriteScanSetting_Out", Message)

				'Save response
				Me.m_Response = Message

				If CMessageUtility.IsAck(Message, m_MessageNamespace) Then
					Me.log("WriteScanSetting", True)
				Else
					'Error classification
					m_Fault = CMessageUtility.GetFault(Message, m_MessageNamespace)
					Me.GetOpenApiError()
					Me.log("WriteScanSetting", False)
					Return False
				End If

				Return True

			Catch oExcept As Exception
				Me.log("WriteScanSetting", False)
				Return False
			End Try

		End Function

#End Region

	End Class

End Namespace

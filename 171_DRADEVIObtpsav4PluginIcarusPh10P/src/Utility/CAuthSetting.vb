Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Define.Constant
Imports DRADEVIO.bt.psa.v2.Library.Combo
Imports DRADEVIO.bt.psa.v4.Plugin.IcarusPh10Plugin.Library
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting
Imports System.Windows.Forms
Namespace Utility

	''' <summary>
	''' Shared helpers for the UserAuth CAuthSetting data object. This class has the same name as
	''' that data object, so parameters spell out the full namespace to avoid resolving to this
	''' class.
	''' </summary>
	Public Class CAuthSetting

		'-----------------------------------------------------------------------------------
		'Descriptions: Check if the Server Setting is edited
		'
		'Parameter -  objAuthSetting: Auth Setting of Server Setting
		'Return value: True if edited
		'-----------------------------------------------------------------------------------
		Public Shared Function IsEdited(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsEdited
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Check if the Server Setting is Error
		'
		'Parameter -  objAuthSetting: Auth Setting of Server Setting
		'Return value: True if Error
		'-----------------------------------------------------------------------------------
		Public Shared Function IsError(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
			Return objAuthSetting.IsError
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Check if the Server Setting Detail is edited
		'
		'Parameter -  objServerSetting: Server Setting
		'Return value: True if edited
		'-----------------------------------------------------------------------------------
        Public Shared Function IsDetailEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDetailEdited
        End Function

        'BUG_10452 2021/11/23 START
        '-----------------------------------------------------------------------------------
        'Descriptions: Check if the Server Setting Download is edited
        '
        'Parameter -  objServerSetting: Server Setting
        'Return value: True if edited
        '-----------------------------------------------------------------------------------
        Public Shared Function IsDownEdited(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDownEdited
        End Function
        'BUG_10452 2021/11/23 END

        '-----------------------------------------------------------------------------------
        'Descriptions: Check if the Server Setting is error
        '
        'Parameter -  objServerSetting: Server Setting
        'Return value: True if error
        'History: 2014/10/20 Item No.1299
        '-----------------------------------------------------------------------------------
        Public Shared Function IsDownError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDownError
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Check server setting error
        '
        'Parameter -  objServerSetting: Server setting
        'Return value: True if error
        '-----------------------------------------------------------------------------------
        Public Shared Function IsDetailError(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objServerSetting.IsServerDetailError
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Check extension server setting error
        '
        'Parameter -  authsetting: authsetting
        'Return value: True if error
        'History: 2014/03/11
        '-----------------------------------------------------------------------------------
        Public Shared Function IsExtensionServerError(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsExtensionServerError()
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Check edit extension server
        '
        'Parameter -  authsetting: authsetting
        'Return value: True if edit
        'History: 2014/03/11
        '-----------------------------------------------------------------------------------
        Public Shared Function IsExtensionServerEdited(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsExtensionServerEdited()
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Check job execution error
        '
        'Parameter -  authsetting: authsetting
        'Return value: True if error
        'History: 2014/03/11
        '-----------------------------------------------------------------------------------
        Public Shared Function IsJobExecutionError(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsJobExecutionError()
        End Function


        '-----------------------------------------------------------------------------------
        'Descriptions: Check job execution edited
        '
        'Parameter -  authsetting: authsetting
        'Return value: True if edit
        'History: 2014/03/11
        '-----------------------------------------------------------------------------------
        Public Shared Function IsJobExecutionEdited(ByVal objAuthMode As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
            Return objAuthMode.IsJobExecutionEdited()
        End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Check for Auth Setting Mode of User Auth, Account track or User auth, copy track, print track
		'
		'Parameter -  objAuthSetting: Auth Setting
		'Return value: True if the Auth Setting Mode of User Auth, Account track or User auth, copy track, print track
		'-----------------------------------------------------------------------------------
		Public Shared Function IsUserAuthAndTrack(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean
			With objAuthSetting
				' Only UserAuthAndTrack returns True. Every other simple mode falls through to
				' False.
				Select Case .SimpleAuthenticateMode
					Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
						Return True
				End Select
			End With
			Return False
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Check for Auth Setting of Device And External Server
		'
		'Parameter -  objAuthSetting: Auth Setting
		'Return value: True if the Auth Setting of MFP And External Server
		'History: 2014/01/31 - New
		'-----------------------------------------------------------------------------------
		Public Shared Function IsDevAndExtServer(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As Boolean
			With objAuthSetting
				Select Case .AuthType
					' An exact, case-sensitive string match on AuthType.
					Case "DeviceAndExtServer"
						Return True
				End Select
			End With
			Return False
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Validate Auth and Track data
		'
		'Parameter -  objAuthSetting: Auth Setting
		'             objSecurity: Security
		'             strErrorResource: Content of Error Message List
		'             objErrorItem: Security Error item list
		'             objSupportFunction: Support function
		'Return value: True if the data is valid
		'-----------------------------------------------------------------------------------
		Public Shared Function Validator(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting _
																 , ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity _
																 , ByRef strErrorResource As String _
																 , ByRef strSecurityErrorResourceList() As String _
																 , ByRef objSecurityErrorItemList() As Define.Constant.Fixed.AUTH_SETTING _
																 , ByVal objSupportFunction As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.DetailInfo.CSupportFunction) As Boolean

			' Cleared first so that a True result, or a security-only failure, always leaves this
			' empty.
			strErrorResource = ""

			' IsAllowIPFilterSetting from the support function is passed on, so the structural
			' check depends on what the device supports.
			If Define.Validater.Execute(objAuthSetting, objSupportFunction.IsAllowIPFilterSetting) = False Then
				' Error
				strErrorResource = CValidateError.ToResource(Define.Validater.ErrorStatus, Define.Validater.ErrorFormatPatternValue)
				Return False
			End If
			'Edited 2014/03/10 START
			If SecurityValidator(objAuthSetting, objSecurity, strSecurityErrorResourceList, objSecurityErrorItemList) = False Then
				' On a security failure the setting is marked OnError. strErrorResource stays
				' empty and the reasons are returned only through the two security lists.
				objAuthSetting.EditFlag = DRADEVIO.bt.psa.v4.DataObjectV65.Device.Common.CEnumDefine.EEditFlag.OnError
				Return False
			End If
			'Edited 2014/03/10 END
			Return True
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Return the Function Permission list True, False, Black Only
		'
		'Parameter -  
		'Return value: SConstantFunctionPermission array
		'-----------------------------------------------------------------------------------
		Public Shared Function GetFunctionTrueFalseBlackItemList() As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				' The values are the Boolean strings "True" and "False" plus "BlackOnly", in the
				' display order True, BlackOnly, False.
				.Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("CommonFuncTFBCombo_True", "", "")))
				.Add(New CComboBoxListItem("BlackOnly", CResource.GetResource("CommonFuncTFBCombo_BlackOnly", "", "")))
				.Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False", "", "")))
			End With
			Return tmpÂryItem
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Return the Limit Action list when the User/Track Information Number is exceeded
		'
		'Parameter -  
		'Return value: SConstantLimitAction array
		'-----------------------------------------------------------------------------------
		Public Shared Function GetLimitActionItemList() As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				.Add(New CComboBoxListItem("Passing", CResource.GetResource("LimitAction_Passing", "", "")))
				.Add(New CComboBoxListItem("NoPassing", CResource.GetResource("LimitAction_NoPassing", "", "")))
				.Add(New CComboBoxListItem("Delete", CResource.GetResource("LimitAction_Delete", "", "")))
			End With
			Return tmpÂryItem
		End Function

		Public Shared Function GetJobExecutionBalanceZeroList() As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				.Add(New CComboBoxListItem("AllJobRestrict", CResource.GetResource("NoBalanceJobExecution_AllJobRestrict", "", "")))
				.Add(New CComboBoxListItem("FreeJobPermit", CResource.GetResource("NoBalanceJobExecution_FreeJobPermit", "", "")))
			End With
			Return tmpÂryItem
		End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Return the Auth Type list when the Auth mode is Auth Menu
		' Date: 2014/01/31
		'Parameter -  
		'Return value: SConstantAuthType array
		'-----------------------------------------------------------------------------------
		Public Shared Function GetAuthTypeItemList(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				' When the current type is DeviceAndExtServer it is the only choice offered, so
				' the type cannot be switched away from it here. Otherwise DeviceAndExtServer is
				' not offered at all.
				Select Case objAuthSetting.AuthType
					Case "DeviceAndExtServer"
						.Add(New CComboBoxListItem("DeviceAndExtServer", CResource.GetResource("AuthType_DeviceAndExtServer", "", "")))
					Case Else
						.Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
						.Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server", "", "")))
						.Add(New CComboBoxListItem("DeviceAndServer", CResource.GetResource("AuthType_DeviceAndServer", "", "")))
				End Select
			End With
			Return tmpÂryItem
		End Function

        '----------------------------------------------------------------------
        'Description: Return the server type list
        '
        ' Date: 2013/11/2
        'Parameter - 
        'Return value: List
        '----------------------------------------------------------------------
        Public Shared Function GetServerTypeItemList() As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                .Add(New CComboBoxListItem("ActiveDirectory", CResource.GetResource("ServerType_ActiveDirectory", "", "")))
                .Add(New CComboBoxListItem("Ntlm", CResource.GetResource("ServerType_Ntlm", "", "")))
            End With
            Return tmpÂryItem
        End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Check for Security High
		'		Some items have to disable when Security mode is High
		'
		'Parameter -  objAuthSetting: Auth Setting
		'             objSecurity: Security
		'             strErrorResource: error message
		'             objErrorItem: error item
		'Return value: return false if validate error
		'-----------------------------------------------------------------------------------
		Public Shared Function SecurityValidator(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting _
																	  , ByVal objSecurity As DRADEVIO.bt.psa.v4.DataObjectV65.Device.AdminSetting.Permanent.CSecurity _
																	  , ByRef strErrorResource() As String _
																	  , ByRef objErrorItem() As Define.Constant.Fixed.AUTH_SETTING) As Boolean
			' When security is not High this returns True without touching either array, so the
			' caller's arrays keep whatever they held before.
			If objSecurity.IsSerurityLevelHigh = False Then Return True

			'----- Set Setting Item follows Security Mode High -----
			Dim intCount As Integer = 0
			If objAuthSetting.CommonMode.IsNoAuthPrintOn Then
				' Both arrays grow together, one slot per violation, so index i of objErrorItem
				' and strErrorResource always describe the same item. ReDim Preserve starting from
				' index 0 shortens any longer array passed in. After at least one violation each
				' array therefore holds exactly intCount entries.
				ReDim Preserve objErrorItem(intCount)
				ReDim Preserve strErrorResource(intCount)
				objErrorItem(intCount) = Define.Constant.Fixed.AUTH_SETTING.CommonMode_NoAuthPrintOn
				' A resource key is stored here, not message text.
				strErrorResource(intCount) = "Error_SecurityMode_BanNoAuthPrint"
				intCount += 1
			End If
			If objAuthSetting.AuthMode.IsListOn Then
				ReDim Preserve objErrorItem(intCount)
				ReDim Preserve strErrorResource(intCount)
				objErrorItem(intCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_ListOn
				strErrorResource(intCount) = "Error_SecurityMode_BanUserListOn"
				intCount += 1
			End If
			If objAuthSetting.AuthMode.IsPublicUser Then
				ReDim Preserve objErrorItem(intCount)
				ReDim Preserve strErrorResource(intCount)
				objErrorItem(intCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PublicUser
				strErrorResource(intCount) = "Error_SecurityMode_BanPublicUser"
				intCount += 1
			End If
			If objAuthSetting.PrintEasyAuthentication.IsEnable Then
				ReDim Preserve objErrorItem(intCount)
				ReDim Preserve strErrorResource(intCount)
				objErrorItem(intCount) = Define.Constant.Fixed.AUTH_SETTING.AuthMode_PrintEasyAuthenticationEnable
				strErrorResource(intCount) = "Error_SecurityMode_BanPrintEasyAuthentication"
				intCount += 1
			End If
			' False if any of the four banned items is on. All four checks always run, so every
			' violation is reported in one pass.
			If intCount > 0 Then Return False
			Return True
		End Function

		'----------------------------------------------------------------------
		'Description: validate and Update Samba data
		'Arguments: Auth setting
		'Return value: 
		'----------------------------------------------------------------------
		Public Shared Sub UpdateSmbData(ByVal oAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting)
			' NtlmDomain is replaced in place with its upper-case form, and the result is written
			' back into the same setting.
			oAuthSetting.AuthMode.ServerSetting.NtlmDomain = Utility.CStringUtil.ConvertToUpper(oAuthSetting.AuthMode.ServerSetting.NtlmDomain)
		End Sub

		'-----------------------------------------------------------------------------------
		'Descriptions: Check if the ServerSetting is edited
		'
		'Parameter -  objServerSetting: Server Setting
		'Return value: True if edited
		'-----------------------------------------------------------------------------------
		Public Shared Function IsEditedServerSetting(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CServerSetting) As Boolean
			' Or, unlike OrElse, evaluates both sides, so FunctionLimit.IsModified is always read
			' even when the list is already edited.
			Return (objServerSetting.AuthenticationServerInfoList.IsEdited Or objServerSetting.FunctionLimit.IsModified)
		End Function
		'-----------------------------------------------------------------------------------
		'Descriptions: Check if the ServerSetting is error
		'
		'Parameter -  objServerSetting: Server Setting
		'Return value: True if error
		'-----------------------------------------------------------------------------------
		Public Shared Function IsErrorServerSetting(ByVal objServerSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CServerSetting) As Boolean
			' Only the server info list is checked for errors. FunctionLimit is not included,
			' unlike in IsEditedServerSetting.
			Return objServerSetting.AuthenticationServerInfoList.IsError
		End Function
        Public Shared Function DoChangeAuthSetting(ByVal objTargetAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting, ByVal objOriginalAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting) As Boolean


            With objTargetAuthSetting
                ' Each section is compared in turn and the first difference returns True. Callers
                ' get no indication of which section changed.
                If Not .CommonMode.Equals(objOriginalAuthSetting.CommonMode) Then
                    Return True
                End If
                If Not .AuthMode.Equals(objOriginalAuthSetting.AuthMode) Then
                    Return True
                End If
                If Not .TrackMode.Equals(objOriginalAuthSetting.TrackMode) Then
                    Return True
                End If
                If Not .UserAndTrack.Equals(objOriginalAuthSetting.UserAndTrack) Then
                    Return True
                End If
                If Not .AuthAndPrintSetting.Equals(objOriginalAuthSetting.AuthAndPrintSetting) Then
                    Return True
                End If
                ' PublicUserSetting is compared only while the target has public user on. Edits to
                ' it while public user is off do not count as a change.
                If .AuthMode.IsPublicUser Then
                    If Not .PublicUserSetting.Equals(objOriginalAuthSetting.PublicUserSetting) Then
                        Return True
                    End If
                End If
                'Add PrintEasyAuthentication 2019/02/02
                If Not .PrintEasyAuthentication.IsEnable.Equals(objOriginalAuthSetting.PrintEasyAuthentication.IsEnable) Then
                    Return True
                End If
            End With

            Return False

        End Function

		'-----------------------------------------------------------------------------------
		'Descriptions: Return the User And Track Color And Manage List 
		'
		'Parameter -  
		'Return value: Array Item List
		'-----------------------------------------------------------------------------------
		Public Shared Function GetUserAndTrackColorManageItemList() As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				.Add(New CComboBoxListItem("Color", CResource.GetResource("ColorManageColor", "", "")))
				.Add(New CComboBoxListItem("Black", CResource.GetResource("ColorManageBlack", "", "")))
			End With
			Return tmpÂryItem
		End Function


		'-----------------------------------------------------------------------------------
		'Descriptions: update Auth Setting for no HDD
		'	In case Device without HDD, Local Account of Auth Setting should be updated to the following
		'		Limit Auth Setting: 
		'			"number of User/Track Information", this number is updated to "100"
		'		Simple Auth Mode
		'			"All 100", this information is updated to Accounts actually
		'
		'Parameter -  objAuthentication: Authentication
		'					 bHddInstalled: check if HDD mounted
		'Return value:
		'-----------------------------------------------------------------------------------
        Public Shared Sub UpdateAuthSettingForHdd(ByVal objAuthentication As DRADEVIO.bt.psa.v4.DataObjectV65.Device.CAuthentication, ByVal bHddInstalled As Boolean)
            'Return if HDD mounted
            If bHddInstalled Then Exit Sub
            Dim objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting = objAuthentication.AuthSetting
            ' This only checks that AssignedAuthUser parses as an integer, and the parsed value is
            ' discarded. If it does not parse, the method returns and leaves every field
            ' unchanged, including the mode-based values set below.
            Try
                'Return the first value of Account
                Dim intAuthAssignedUser As Integer = Integer.Parse(objAuthSetting.AuthMode.AssignedAuthUser)
            Catch ex As Exception
                Return
            End Try
            Dim intMaxEntry As Integer
            If objAuthSetting.SimpleAuthenticateMode = DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                ' Scale the stored value down by ten, rounding halves up: 45 / 10 = 4.5, plus 0.05
                ' gives 4.55, which Convert.ToInt32 rounds to 5; without the 0.05 it would round
                ' half to even and give 4. 44 gives 4.45, so 4, and 1000 gives 100.05, so 100.
                objAuthSetting.AuthMode.AssignedAuthUser = Convert.ToInt32(Integer.Parse(objAuthSetting.AuthMode.AssignedAuthUser) / 10 + 0.05).ToString()
                ' MaxEntry is compared as a string. Only the exact text "100" takes this branch,
                ' and any other text takes the scaling branch.
                If objAuthentication.AuthCapability.MaxEntry.Equals("100") Then
                    ' With a 100-entry device the scaled value is already in entry units. Only the
                    ' ends are clamped: 0 becomes 1 and 100 becomes 99.
                    If "0".Equals(objAuthSetting.AuthMode.AssignedAuthUser) Then
                        objAuthSetting.AuthMode.AssignedAuthUser = "1"
                    ElseIf "100".Equals(objAuthSetting.AuthMode.AssignedAuthUser) Then
                        objAuthSetting.AuthMode.AssignedAuthUser = "99"
                    End If
                Else
                    Dim intAssignedAuthUser As Integer
                    ' MaxEntry is parsed outside the Try block, so it must hold an integer string
                    ' here or Integer.Parse throws to the caller.
                    intMaxEntry = Integer.Parse(objAuthentication.AuthCapability.MaxEntry)
                    intAssignedAuthUser = Integer.Parse(objAuthSetting.AuthMode.AssignedAuthUser)
                    ' Map the 0 to 100 value onto the device range with MaxEntry / 100 * value,
                    ' e.g. MaxEntry 200 and value 50 give 100. CInt rounds to the nearest integer,
                    ' with halves going to the even one.
                    intAssignedAuthUser = CInt(intMaxEntry / 100.0 * intAssignedAuthUser)
                    objAuthSetting.AuthMode.AssignedAuthUser = CStr(intAssignedAuthUser)
                    ' Clamp to 1 through MaxEntry - 1, the same as the MaxEntry "100" branch. A
                    ' value of 0 becomes 1, and a value equal to MaxEntry becomes MaxEntry - 1.
                    If "0".Equals(objAuthSetting.AuthMode.AssignedAuthUser) Then
                        objAuthSetting.AuthMode.AssignedAuthUser = "1"
                    ElseIf objAuthentication.AuthCapability.MaxEntry.Equals(objAuthSetting.AuthMode.AssignedAuthUser) Then
                        objAuthSetting.AuthMode.AssignedAuthUser = (Integer.Parse(objAuthentication.AuthCapability.MaxEntry) - 1).ToString
                    End If
                End If
            End If

            ' This runs after the scaling above. UserAuthAndTrack is not listed here, so it keeps
            ' its scaled value. Track and NoAuth always end at "0", and UserAuth always gets the
            ' full MaxEntry. Any other mode keeps AssignedAuthUser as it was.
            Select Case objAuthSetting.SimpleAuthenticateMode
                Case DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    objAuthSetting.AuthMode.AssignedAuthUser = objAuthentication.AuthCapability.MaxEntry
            End Select

        End Sub

        '-----------------------------------------------------------------------------------
        'Descriptions: Return Public User Job List 
        'History: 2013/12/05 BUG-10500
        'Parameter -  
        'Return value: Array Item List
        '-----------------------------------------------------------------------------------
        Public Shared Function GetPublicUserJobList() As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                .Add(New CComboBoxListItem("Print", CResource.GetResource("PublicUserJob_Print", "", "")))
                .Add(New CComboBoxListItem("Store", CResource.GetResource("PublicUserJob_Store", "", "")))
            End With
            Return tmpÂryItem
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Return Auth And Print Action List 
        'History: 2013/12/18 BUG-10529
        'Parameter -  
        'Return value: Array Item List
        '-----------------------------------------------------------------------------------
        Public Shared Function GetAuthAndPrintActionList() As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                .Add(New CComboBoxListItem("All", CResource.GetResource("AuthAndPrintAction_All", "", "")))
                .Add(New CComboBoxListItem("Single", CResource.GetResource("AuthAndPrintAction_Single", "", "")))
            End With
            Return tmpÂryItem
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Return Auth Default Action List 
        'History: 2013/12/18 BUG-10529
        '         2018/03/29 BUG_1489
        'Parameter -  
        'Return value: Array Item List
        '-----------------------------------------------------------------------------------
        Public Shared Function GetAuthDefaultActionList(ByVal _PrintAndForceToBasicDisplayEnable As Boolean) As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                .Add(New CComboBoxListItem("PrintAndMainDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndMainDisplay", "", "")))
                .Add(New CComboBoxListItem("MainDisplay", CResource.GetResource("AuthAndPrintAction_MainDisplay", "", "")))
                ' The third action is added only when the flag is set. The first two are always
                ' present and keep their indexes.
                If _PrintAndForceToBasicDisplayEnable Then
                    .Add(New CComboBoxListItem("PrintAndForceToBasicDisplay", CResource.GetResource("AuthAndPrintAction_PrintAndForceToBasicDisplay", "", "")))
                End If
            End With
            Return tmpÂryItem
        End Function
        '-----------------------------------------------------------------------------------
        'Descriptions: Return Address Manual Input List 
        'History: 2013/12/23 Acceptance Bug-10533
        '-----------------------------------------------------------------------------------
        Public Shared Function GetAddressManualInputList(ByVal blnMultiEdit As Boolean) As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                ' In multi-edit an item with empty value and empty text comes first. This shifts
                ' the index of every later item by one, so callers must select by value rather
                ' than by position.
                If blnMultiEdit Then
                    .Add(New CComboBoxListItem("", ""))
                End If
                .Add(New CComboBoxListItem("On", CResource.GetResource("Permission", "", "")))
                .Add(New CComboBoxListItem("FaxOnly", CResource.GetResource("FaxOnly", "", "")))
                .Add(New CComboBoxListItem("Off", CResource.GetResource("Prohibition", "", "")))
            End With
            Return tmpÂryItem
        End Function

		'----------------------------------------------------------------------
		'Description: return default auth type list
		'Arguments: none
		'Return value: a list
		'----------------------------------------------------------------------
		Public Shared Function GetDefaultAuthTypeItemList(ByVal objAuthSetting As DRADEVIO.bt.psa.v4.DataObjectV65.Device.UserAuth.Parameter.CAuthMode) As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
				' The second choice depends on the current type: ExtentionServer for
				' DeviceAndExtServer, otherwise Server. The value strings are kept exactly as
				' written.
				Select Case objAuthSetting.AuthType
					Case "DeviceAndExtServer"
						.Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
						.Add(New CComboBoxListItem("ExtentionServer", CResource.GetResource("DefaultAuthType_ExtentionServer", "", "")))
					Case Else
						.Add(New CComboBoxListItem("Device", CResource.GetResource("AuthType_Device", "", "")))
						.Add(New CComboBoxListItem("Server", CResource.GetResource("AuthType_Server", "", "")))
				End Select
			End With
			Return tmpÂryItem
		End Function

		'----------------------------------------------------------------------
		'Description: return connect type item list
		'Arguments: none
		'Return value: a list
		'----------------------------------------------------------------------
		Public Shared Function GetConnectTypeItemList() As ArrayList
			Dim tmpÂryItem As New ArrayList
			With tmpÂryItem
                ' The values are "True", "False" and "UserSelect". The first two come from
                ' Boolean.TrueString and Boolean.FalseString.
                .Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("ConnectEnabled", "", "")))
                .Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("ConnectDisabled", "", "")))
                .Add(New CComboBoxListItem("UserSelect", CResource.GetResource("ConnectUserSelect", "", "")))
			End With
			Return tmpÂryItem
		End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Select Limit Function when Login (Is it demanded?) - Return the list True, False
        '
        'Parameter -  
        'Return value: SConstantFunctionPermission array
        'History: 2014/15/09
        '-----------------------------------------------------------------------------------
        Public Shared Function GetSelectLimitFunctionLoginItemList() As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                ' "Off" is listed first, so it takes index 0 in the combo.
                .Add(New CComboBoxListItem("Off", CResource.GetResource("NotDemand", "", "")))
                .Add(New CComboBoxListItem("On", CResource.GetResource("Demand", "", "")))
            End With
            Return tmpÂryItem
        End Function

        '-----------------------------------------------------------------------------------
        'Descriptions: Return the Function Permission list True, False
        '
        'Parameter -  
        'Return value: SConstantFunctionPermission array
        'History: 2014/10/11 Item No.1297
        '-----------------------------------------------------------------------------------
        Public Shared Function GetFunctionPermissionItemList() As ArrayList
            Dim tmpÂryItem As New ArrayList
            With tmpÂryItem
                ' Only "True" and "False" are offered. The False text reuses the resource from the
                ' True/BlackOnly/False list.
                .Add(New CComboBoxListItem(Boolean.TrueString, CResource.GetResource("Permission", "", "")))
                .Add(New CComboBoxListItem(Boolean.FalseString, CResource.GetResource("CommonFuncTFBCombo_False", "", "")))
            End With
            Return tmpÂryItem
        End Function

	End Class

End Namespace

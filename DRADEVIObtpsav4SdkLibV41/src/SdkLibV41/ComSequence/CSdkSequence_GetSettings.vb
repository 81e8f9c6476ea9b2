' Reads administrative state from the device by sending small XML requests and parsing the replies
' into the m_targetDevice data object. It also holds helpers for auth-mode checks, tag removal and
' moving group boxes to public ownership. Each request method builds its message around m_AuthKey,
' writes the request and the reply to myLogger.XmlLog, sends it through m_Req.Request and keeps
' the raw reply in m_Response. An acknowledged reply goes to a CMessageUtility Set method that
' fills one part of m_targetDevice. Any other reply becomes m_Fault, goes through GetOpenApiError,
' is logged and is recorded in LastError, while exceptions surface only as a False result.
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.SdkLibV41.Logger
Imports DRADEVIO.bt.psa.v4.DataObjectV41


Namespace SdkLibV41.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member"
#End Region




#Region "##Get Information from Device(Admin)"
	'************************************************************************************************
	' 機能　　　：デバイスの状態（詳細）取得
	' 返り値　　：
	' 機能説明　：デバイスの状態（詳細）を取得し、SDKクラスにセットする
	' 備考　　　：
	'
	'************************************************************************************************
	Public Function GetDevicePartsStatus_Adf() As Boolean

		' Asks for the status of the Adf part only. The RequestItem text is the one thing that
		' differs from the Platen, Hdd, KeyDevice and Rds variants below, and each variant writes
		' to its own field of DevicePartStatus.
		Dim sendmsg As String
		sendmsg = _
		 "<AppReqGetDevicePartsStatus>" + _
		 "<OperatorInfo>" + _
		 "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		 "</OperatorInfo>" + _
		 "<RequestItem>Adf</RequestItem>" + _
		 "</AppReqGetDevicePartsStatus>"

		Dim ret As String
		Dim ackmsg As String

		' Both paging values stay 0 for this single-item request. GetProgramPageName and
		' ChangeBoxTypeGroupToPublic pass 1000 as the maximum instead.
		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", sendmsg)
			' The first argument repeats the root element name of sendmsg. The request is logged
			' before sending and the reply after, so a failed call still leaves the outgoing XML
			' in the log.
			ret = m_Req.Request("AppReqGetDevicePartsStatus", FirstResult, MaxResult, sendmsg)
			myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", ret)


			' The raw reply is stored before it is checked, so m_Response holds it whether the
			' call succeeds or fails.
			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                ' If parsing the acknowledged reply fails, the method returns False without
                ' logging and without setting LastError, so LastError keeps whatever an earlier
                ' call left there.
                If Utility.CMessageUtility.SetDevicePartsStatus_Adf(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False Then
					Return False
				End If

			Else
				' Failure path, in order: decode the fault into m_Fault, call GetOpenApiError,
				' write a failure log entry, set LastError to GET_OPTION, then return False.
				m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True


		Catch ex As Exception
			' An exception from the request or from parsing is absorbed here. Only a failure log
			' entry is written; m_Fault and LastError stay unchanged.
			Me.log("GetDevicePartsStatus", False)
			Return False
		End Try

	End Function

	''' <summary>
	''' Same sequence as GetDevicePartsStatus_Adf with RequestItem Platen. The parsed reply goes to
	''' DevicePartStatus.Platen, and failures share the GetDevicePartsStatus log name and the
	''' GET_OPTION code.
	''' </summary>
	Public Function GetDevicePartsStatus_Platen() As Boolean

		Dim sendmsg As String
		sendmsg = _
		 "<AppReqGetDevicePartsStatus>" + _
		 "<OperatorInfo>" + _
		 "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		 "</OperatorInfo>" + _
		 "<RequestItem>Platen</RequestItem>" + _
		 "</AppReqGetDevicePartsStatus>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", sendmsg)
			ret = m_Req.Request("AppReqGetDevicePartsStatus", FirstResult, MaxResult, sendmsg)
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", ret)


			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                If Utility.CMessageUtility.SetDevicePartsStatus_Platen(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False Then
					Return False
				End If

			Else
				m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True


		Catch ex As Exception
			Me.log("GetDevicePartsStatus", False)
			Return False
		End Try

	End Function

	''' <summary>
	''' Same sequence with RequestItem Hdd, filling DevicePartStatus.Hdd.
	''' </summary>
	Public Function GetDevicePartsStatus_Hdd() As Boolean

		Dim sendmsg As String
		sendmsg = _
		 "<AppReqGetDevicePartsStatus>" + _
		 "<OperatorInfo>" + _
		 "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		 "</OperatorInfo>" + _
		 "<RequestItem>Hdd</RequestItem>" + _
		 "</AppReqGetDevicePartsStatus>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

			myLogger.XmlLog( "GetDevicePartsStatus_Hdd_In", sendmsg)
            ret = m_Req.Request("AppReqGetDevicePartsStatus", FirstResult, MaxResult, sendmsg)
			myLogger.XmlLog( "GetDevicePartsStatus_Hdd_Out", ret)


			m_Response = ret
            If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ackmsg = ret
                If Utility.CMessageUtility.SetDevicePartsStatus_Hdd(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False Then
					Return False
				End If

			Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True


		Catch ex As Exception
			Me.log("GetDevicePartsStatus", False)
			Return False
		End Try

	End Function

	''' <summary>
	''' Same sequence with RequestItem KeyDevice, filling DevicePartStatus.KeyDevice.
	''' </summary>
	Public Function GetDevicePartsStatus_KeyDevice() As Boolean

		Dim sendmsg As String
		sendmsg = _
		 "<AppReqGetDevicePartsStatus>" + _
		 "<OperatorInfo>" + _
		 "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		 "</OperatorInfo>" + _
		 "<RequestItem>KeyDevice</RequestItem>" + _
		 "</AppReqGetDevicePartsStatus>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", sendmsg)
			ret = m_Req.Request("AppReqGetDevicePartsStatus", FirstResult, MaxResult, sendmsg)
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", ret)


			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                If Utility.CMessageUtility.SetDevicePartsStatus_KeyDevice(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False Then
					Return False
				End If

			Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True


		Catch ex As Exception
			Me.log("GetDevicePartsStatus", False)
			Return False
		End Try

	End Function

	''' <summary>
	''' Same sequence with RequestItem Rds, filling DevicePartStatus.Rds.
	''' </summary>
	Public Function GetDevicePartsStatus_Rds() As Boolean

		Dim sendmsg As String
		sendmsg = _
		 "<AppReqGetDevicePartsStatus>" + _
		 "<OperatorInfo>" + _
		 "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		 "</OperatorInfo>" + _
		 "<RequestItem>Rds</RequestItem>" + _
		 "</AppReqGetDevicePartsStatus>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

            myLogger.XmlLog("GetDevicePartsStatus_Rds_In", sendmsg)
			ret = m_Req.Request("AppReqGetDevicePartsStatus", FirstResult, MaxResult, sendmsg)
            myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", ret)


			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                If Utility.CMessageUtility.SetDevicePartsStatus_Rds(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False Then
					Return False
				End If

			Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
				Me.log("GetDevicePartsStatus", False)
				Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True


		Catch ex As Exception
			Me.log("GetDevicePartsStatus", False)
			Return False
		End Try

	End Function

	'★消耗品の状態を取得
	''' <summary>
	''' 消耗品の状態取得
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetConsumableList() As Boolean

		Dim sendmsg As String
        ' Requests the Consumable item of the device detail with BackUp set to true. The
        ' acknowledged reply is parsed into AdminDeviceInfo.ConsumableList.
        sendmsg = "<AppReqGetDeviceInfoDetail>" + "<OperatorInfo>" + "<AuthKey>" + m_AuthKey + "</AuthKey>" + "</OperatorInfo>" + "<RequestItem>Consumable</RequestItem>" + "<BackUp>true</BackUp>" + "<BackUpPassword>BACKUP_PASSWORD</BackUpPassword>" + "</AppReqGetDeviceInfoDetail>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

			'XMLログの記録 In /////////////////
			myLogger.XmlLog( "GetConsumableList_In", sendmsg)
			'/////////////////////////////////

			ret = m_Req.Request("AppReqGetDeviceInfoDetail", FirstResult, MaxResult, sendmsg)

			'XMLログの記録 Out ///////////////
			myLogger.XmlLog( "GetConsumableList_Out", ret)
			'/////////////////////////////////

			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                ' A parse failure returns False with no log entry and no LastError. Unlike the
                ' parts-status reads, success here writes a success log entry.
                If Utility.CMessageUtility.SetConsumableList(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) = False Then
					Return False
				End If
                Me.log("GetStorageSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
                Me.log("GetStorageSetting", False)
                Me.LastError = ESDKLIBERROR.GET_OPTION
				Return False
			End If

			Return True

		Catch ex As Exception
            Me.log("GetStorageSetting", False)
			Return False
		End Try

	End Function

	''' <summary>
	''' [SDK2を超える項目]　BOX設定取得
	''' </summary>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function GetBoxConfiguration() As Boolean

		' The box configuration request carries only the operator info. The reply fills
		' DeviceDataB02.DeviceBox.BoxConfigurationInfo.
		Dim sendmsg As String = _
		  "<AppReqGetBoxConfiguration>" + _
		  "<OperatorInfo>" + _
		  "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		  "</OperatorInfo>" + _
		 "</AppReqGetBoxConfiguration>"

		Dim ret As String
		Dim ackmsg As String

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

			'XMLログの記録 In /////////////////
			myLogger.XmlLog( "GetBoxConfiguration_In", sendmsg)
			'/////////////////////////////////

			ret = m_Req.Request("AppReqGetBoxConfiguration", FirstResult, MaxResult, sendmsg)

			'XMLログの記録 Out ///////////////
			myLogger.XmlLog( "GetBoxConfiguration_Out", ret)
			'/////////////////////////////////

			m_Response = ret
			If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
				ackmsg = ret
                If Utility.CMessageUtility.SetBoxConfiguration(ackmsg, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False Then
					Return False
				End If
                Me.log("GetBoxConfiguration", True)
            Else

                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
                GetOpenApiError()
                Me.log("GetBoxConfiguration", False)
                ' GET_BOX_CONFIG marks this failure, distinct from the GET_OPTION code used by the
                ' parts-status and consumable reads.
                Me.LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If

            Return True

        Catch ex As Exception
            Me.log("GetBoxConfiguration", False)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' カウンター情報の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCounter() As Boolean
        ' Runs the Total read first and the BySize read only if Total succeeded. Both write into
        ' the same CounterInfo object, so a False from BySize leaves fresh Total data next to
        ' older BySize data.
        If Not GetCounter_Total() Then Return False
        If Not GetCounter_BySize() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' カウンター情報(Total)の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCounter_Total() As Boolean


        Dim sendmsg As String
        ' RequestItem Total selects the overall counters. GetCounter_BySize sends the same request
        ' with BySize instead.
        sendmsg = _
          "<AppReqGetCounterInfo>" + _
		  "<OperatorInfo>" + _
          "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
          "</OperatorInfo>" + _
		  "<RequestItem>Total</RequestItem>" + _
          "</AppReqGetCounterInfo>"

        Dim ret As String
        Dim ackmsg As String

        Dim FirstResult As Integer = 0
        Dim MaxResult As Integer = 0

        Try

            'XMLログの記録 In //////////////////
            myLogger.XmlLog("GetCounter_Total_In", sendmsg)
            '//////////////////////////////////

            ret = m_Req.Request("AppReqGetCounterInfo", FirstResult, MaxResult, sendmsg)

            'XMLログの記録 Out //////////////////
            myLogger.XmlLog("GetCounter_Total_Out", ret)
            '//////////////////////////////////

            m_Response = ret
            If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ackmsg = ret
                ' Fills the CounterInfo object that GetCounter_BySize also writes to. A parse
                ' failure returns False without setting LastError.
                If Utility.CMessageUtility.SetCounter_Total(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                    Return False
                End If
                Me.log("GetCounterTotal", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
                Me.log("GetCounterTotal", False)
				' GET_COUNTER_TOTAL lets the caller of GetCounter tell which of the two counter
				' reads was refused.
				Me.LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
				Return False
			End If

			Return True

		Catch ex As Exception
            Me.log("GetCounterTotal", False)
            Return False
		End Try

    End Function

    ''' <summary>
    ''' カウンター情報(サイズ別)の取得
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetCounter_BySize() As Boolean


        Dim sendmsg As String
        ' Identical to the Total request except for the BySize RequestItem.
        sendmsg = _
          "<AppReqGetCounterInfo>" + _
		  "<OperatorInfo>" + _
          "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
          "</OperatorInfo>" + _
		  "<RequestItem>BySize</RequestItem>" + _
          "</AppReqGetCounterInfo>"

        Dim ret As String
        Dim ackmsg As String

        Dim FirstResult As Integer = 0
        Dim MaxResult As Integer = 0

        Try

            'XMLログの記録 In //////////////////
            myLogger.XmlLog("GetCounter_BySize_In", sendmsg)
            '//////////////////////////////////

            ret = m_Req.Request("AppReqGetCounterInfo", FirstResult, MaxResult, sendmsg)

            'XMLログの記録 Out //////////////////
            myLogger.XmlLog("GetCounter_BySize_Out", ret)
            '//////////////////////////////////

            m_Response = ret
            If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ackmsg = ret
                If Utility.CMessageUtility.SetCounter_BySize(ackmsg, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                    Return False
                End If
                Me.log("GetCounterSize", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
                Me.log("GetCounterSize", False)
				' GET_COUNTER_SIZE marks a refused BySize read.
				Me.LastError = ESDKLIBERROR.GET_COUNTER_SIZE
				Return False
			End If

			Return True

        Catch ex As Exception
            Me.log("GetCounterSize", False)
            Return False
		End Try

    End Function

    ''' <summary>
    ''' Delegates to GetUserBoxList and maps its failure to LastError GET_BOX.
    ''' </summary>
    Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

        'UserBox
        If Me.GetUserBoxList() = False Then
            Me.LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If

        Return True
    End Function

	''' <summary>
	''' Hands the audit log state back through res instead of storing it on the device object. The
	''' Boolean result only says whether a status text was obtained.
	''' </summary>
	Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
		Dim sendmsg As String = _
		  "<AppReqGetLogStatus>" + _
		  "<OperatorInfo>" + _
		  "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
		  "</OperatorInfo>" + _
		 "</AppReqGetLogStatus>"

		Dim FirstResult As Integer = 0
		Dim MaxResult As Integer = 0

		Try

			'XMLログの記録 In /////////////////
			myLogger.XmlLog( "GetAuditLogStatus_In", sendmsg)
			'/////////////////////////////////

			Dim ret As String = m_Req.Request("AppReqGetLogStatus", FirstResult, MaxResult, sendmsg)

			'XMLログの記録 Out ///////////////
			myLogger.XmlLog( "GetAuditLogStatus_Out", ret)
			'/////////////////////////////////

			m_Response = ret
            If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' SetAuditLogStatus returns the status as text. Empty text is treated as failure:
                ' it is logged and returns False, while res and LastError stay untouched.
                Dim tmp As String = Utility.CMessageUtility.SetAuditLogStatus(ret, m_MessageNamespace)
                If tmp = "" Then
                    Me.log("GetAuditLogStatus", False)
					Return False
                Else
                    Me.log("GetAuditLogStatus", True)
                    ' The text is matched against four exact values; for example, Nearfull becomes
                    ' EAuditLogStatus.NearFull. Any other non-empty text leaves res as the caller
                    ' passed it, yet the method still returns True.
                    If tmp = "Unknown" Then
                        res = CSdkSequence.EAuditLogStatus.Unknown
                    ElseIf tmp = "Normal" Then
                        res = CSdkSequence.EAuditLogStatus.Normal
                    ElseIf tmp = "Full" Then
                        res = CSdkSequence.EAuditLogStatus.Full
                    ElseIf tmp = "Nearfull" Then
                        res = CSdkSequence.EAuditLogStatus.NearFull
                    End If
                    Return True
                End If
            Else
                m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
				GetOpenApiError()
                Me.log("GetAuditLogStatus", False)
				Me.LastError = ESDKLIBERROR.GET_COUNTER_SIZE
				Return False
			End If
		Catch ex As Exception
            Me.log("GetAuditLogStatus", False)
            Return False
		End Try
    End Function


#Region "プログラム名"
    ''' <summary>
    ''' When isSupportAbbr reports no support, the method returns True without sending anything. An
    ''' unsupported device therefore counts as success and ProgramPageNameInf keeps its previous
    ''' contents.
    ''' </summary>
    Public Function GetProgramPageName() As Boolean

        If isSupportAbbr() = False Then
            Return True
        End If

        Dim sendmsg As String = _
          "<AppReqGetProgramPageName>" + _
          "<OperatorInfo>" + _
          "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
          "</OperatorInfo>" + _
         "</AppReqGetProgramPageName>"

        Dim ret As String
        Dim FirstResult As Integer = 0
        ' 1000 is passed as the maximum here, unlike the 0 used by the single-item reads above.
        Dim MaxResult As Integer = 1000

        Try

            myLogger.XmlLog("GetProgramPageName_In", sendmsg)
            ret = m_Req.Request("AppReqGetProgramPageName", FirstResult, MaxResult, sendmsg)
            myLogger.XmlLog("GetProgramPageName_Out", ret)

            m_Response = ret
            If Utility.CMessageUtility.IsAck(ret, m_MessageNamespace) = True Then
                ' Parses into DeviceDataB02.Address.ProgramPageNameInf. A parse failure returns
                ' False without a log entry or LastError.
                If Utility.CMessageUtility.SetProgramPageNameInf(ret, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then
                    Return False
                End If
                Me.log("GetProgramPageName", True)
            Else
                '失敗したケース
                Me.m_Fault = Utility.CMessageUtility.GetFault(ret, m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("GetProgramPageName", False)
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            Return True
        Catch ex As Exception
            Me.log("GetProgramPageName", False)
            Return False
        End Try
    End Function

#End Region

    ''' <summary>
    '''指定されたタグxmlから消す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

        ' Removes the first element named by deleteTag, from its opening tag through the end of
        ' its closing tag. Example: with xmlString <a><b>x</b></a> and deleteTag b, start is 3,
        ' </b> is found at 7, end is 11, and Remove(3, 8) leaves <a></a>.
        Dim startPoint As Integer = 0
        Dim endPoint As Integer = 0
        Dim delString As String = ""

        ' A bare name is wrapped in angle brackets. A value that already starts with < is used as
        ' given, so it must be a plain opening tag such as <b> for the closing tag built below to
        ' match.
        If Not deleteTag.StartsWith("<", StringComparison.Ordinal) Then
            deleteTag = "<" & deleteTag & ">"
        End If

        startPoint = xmlString.IndexOf(deleteTag)
        delString = deleteTag
        ' Inserting / after the first character turns <b> into </b>.
        delString = delString.Insert(1, "/")
        endPoint = xmlString.IndexOf(delString) + delString.Length

        ' Both tags must be present, with the closing tag after the opening one. Otherwise IndexOf
        ' yields -1 and Remove either throws or cuts a wrong span.
        xmlString = xmlString.Remove(startPoint, endPoint - startPoint)

        Return xmlString
    End Function


    ''' <summary>
    ''' Public user counts as on only when user authentication or account tracking is active and
    ''' PublicUser holds a value that Convert.ToBoolean reads as True. A PublicUser of Nothing or
    ''' empty gives False.
    ''' </summary>
    Protected Function isPublicOn(ByVal target As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

        If Not isUserAuthOn(target) AndAlso Not isTrackManagementOn(target) Then    'USERAUTHとTRACKAUTHの両方OFF->FALSE
            Return False
        End If

        'PublicIsOn
        If target.AuthMode.PublicUser Is Nothing OrElse target.AuthMode.PublicUser.Equals("") Then
            Return False
        End If
        ' If PublicUser holds text that is not a Boolean word, Convert.ToBoolean throws, and
        ' nothing in this method catches it.
        If Convert.ToBoolean(target.AuthMode.PublicUser) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' UserAuthAndTrack counts as on here and also in isTrackManagementOn, so a device in that mode
    ''' passes both checks in isPublicOn.
    ''' </summary>
    Protected Function isUserAuthOn(ByVal target As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

        'USERAUTHON
        If target.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then Return True
        If target.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True

        Return False
    End Function

    ''' <summary>
    ''' Returns True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack, and False for any
    ''' other mode.
    ''' </summary>
    Protected Function isTrackManagementOn(ByVal target As DataObjectV41.Device.UserAuth.CAuthSetting) As Boolean

        'TRACKON
        If target.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then Return True
        If target.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then Return True
        If target.SimpleAuthenticateMode = DataObjectV41.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True

        Return False
    End Function

	''' <summary>
	''' パブリックBOX系列変更
	''' </summary>
	''' <param name="oUserBoxList"></param>
	''' <returns></returns>
	''' <remarks></remarks>
	Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As DataObjectV41.Device.Box.CUserBoxList) As Boolean

        ' Gives each box whose attribute is exactly Group to the Public owner, one request per box
        ' in list order, and stops at the first device rejection.
        Dim FirstResult As Integer = 0
        Dim MaxResult As Integer = 1000

        ' ret starts True, so an empty list or a list with no Group boxes returns True without
        ' sending any request.
        Dim ret As Boolean = True

        'ログ出力設定
        Dim LogHead As String = Logger.CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")

        ' The total shown in progress messages counts every box in the list, not only Group ones.
        ' For the third item of ten, the event text ends in 3/10.
        Dim maxLogInfo As String = "/" & CType(oUserBoxList, CollectionBase).Count

        Try
			'1件ずつ追加
            For i As Integer = 0 To CType(oUserBoxList, CollectionBase).Count - 1
                Dim oBox As DataObjectV41.Device.Box.CBoxInfo = oUserBoxList.Item(i)

                'グループBOXをパブリックBOXへ変換
                If oBox.ComInf.BoxAttribute.Attribute = "Group" Then
                    ' Progress is raised only for Group boxes but uses the list position, so the
                    ' reported numbers can skip.
                    RaiseEvent NowExcutingStatus(LogHead & (i + 1).ToString() & maxLogInfo)
					' The new owner is fixed: user type and name Public, ServerIndex 1 and TrackID
					' 1. The request also carries the current m_LockKey next to the auth key.
					Dim sendmsg As String = _
						"<AppReqChangeUserBoxOwner>" + _
				  "<OperatorInfo>" + _
				  "<AuthKey>" + m_AuthKey + "</AuthKey>" + _
				  "</OperatorInfo>" + _
						"<LockKey>" + m_LockKey + "</LockKey>" + _
						"<NewOwnerInfo>" + _
						  "<UserType>Public</UserType>" + _
							"<UserName>Public</UserName>" + _
							"<ServerIndex>1</ServerIndex>" + _
							"<TrackID>1</TrackID>" + _
						"</NewOwnerInfo>" + _
						"<BoxInfo>" + _
							"<BoxID>" & oBox.BoxID & "</BoxID>" + _
						"</BoxInfo>" + _
					  "</AppReqChangeUserBoxOwner>"

					Dim ackmsg As String

                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", sendmsg)
					ackmsg = m_Req.Request("AppReqChangeUserBoxOwner", FirstResult, MaxResult, sendmsg)
                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", ackmsg)

                    m_Response = ackmsg
                    ' On the first rejection the fault is recorded and the loop exits. Boxes
                    ' changed earlier in the loop stay changed, and LastError is not set.
                    If Utility.CMessageUtility.IsAck(ackmsg, m_MessageNamespace) = False Then
                        m_Fault = Utility.CMessageUtility.GetFault(ackmsg, m_MessageNamespace)
                        GetOpenApiError()
                        ret = False
                        log("ChangeBoxTypeToPublic", False, oBox.BoxID, "Public")
                        Exit For
                    Else
                        log("ChangeBoxTypeToPublic", True, oBox.BoxID, "Public")
                    End If
                End If

            Next

        Catch ex As Exception
            ' An exception also ends the loop with False. It is logged with the word Exception in
            ' place of a box ID.
            ret = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        Return ret

    End Function

#End Region

End Class
End Namespace

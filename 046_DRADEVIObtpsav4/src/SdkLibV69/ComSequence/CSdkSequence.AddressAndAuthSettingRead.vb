' Reads address-book and authentication data from the target device through XML requests and
' stores the replies in m_targetDevice.DeviceDataB02; one method also writes the authentication
' setting back. Each method first checks a support flag and returns True without a request when
' the feature is absent, so True means nothing failed, not that data arrived. Every request
' carries m_AuthKey, goes through m_Req.Request, is logged before and after, and leaves its raw
' reply in m_Response. A non-ACK reply is parsed into m_Fault and reported through
' GetOpenApiError. GetProgramKey must run before GetProgramKeySmime, and
' GetDevicePermanentSetting_Authentication before GetDevicePermanentSetting_AuthDevice, because
' each later method reads what the earlier one stored.
#Region " Imports "


Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger

Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Address
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data

Imports System.Threading
Imports DRADEVIO.bt.psa.v4.SdkLibV69.ComSequence.CFunction

#End Region

Namespace SdkLibV69.ComSequence
	Partial Public MustInherit Class CSdkSequence

#Region "Member"

#End Region

#Region " Get Device Information that to be used Common sequence function (Abbr, Programkey, etc.) "

#Region "GetAbbrPhoto"
		''' <summary>
		''' Fetches the photo for each abbreviated address whose send configuration says a photo is
		''' stored, with one AppReqGetPhotoData request per entry. It hands the reply and the
		''' attachment file to SetAbbrPhoto for that entry. It walks whatever AbbrCollection already
		''' holds, so the entries must be loaded first. A non-ACK reply ends the method at once with
		''' False. An exception on one entry is only logged, and the loop moves on to the next
		''' entry.
		''' </summary>
		Public Function GetAbbrPhoto() As Boolean
			' Both the abbreviation check and the photo check must pass; otherwise the method
			' returns True, and callers cannot tell this skip from a completed read.
			If isSupportAbbr() = False Then
				Return True
			End If
			If isSupportPhotoData() = False Then
				Return True
			End If

			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim isCompact As Boolean = False
			Dim attachFilePath As String = ""
			Dim reqString As String
			Dim resString As String
			Dim i As Integer
			Dim abbr As CAbbr

			Try
				For i = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
					abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection(i)

					'if the photo not exists in the device memory ,the photo data should not be got from device'
					'in order to decrease the run time.'
					If abbr.SendConfiguration.AddressInfo.IsPhotoExist() = True Then
						Try
                            ' The temp name joins the entry number and m_rnd.Next, for example
                            ' abbrphototemp_5_123456.bin for AbbrNo 5. An existing file with the
                            ' same name is deleted first, so its old content cannot be taken as
                            ' this entry's attachment.
                            attachFilePath = String.Format(m_DataFolder + "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)
                            If System.IO.File.Exists(attachFilePath) Then
								System.IO.File.Delete(attachFilePath)
							End If

                            ' AddressKind is fixed to Public, and AddressNo is the entry's AbbrNo.
                            reqString = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrPhoto_In", reqString)

                            resString = m_Req.Request("AppReqGetPhotoData", ncnt, timeout, reqString, attachFilePath, isCompact)
                            myLogger.XmlLog("GetAbbrPhoto_Out", resString)

                            ' m_Response is overwritten for each entry, so after the loop it holds
                            ' only the last reply.
                            m_Response = resString

                            myLogger.log(attachFilePath, "GetAbbrPhoto_AttachmentFile", "")

                            ' SetAbbrPhoto must finish with the attachment inside this Try. The
                            ' Finally below deletes the file on every path, including Return False
                            ' and Continue For.
                            If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                CMessageUtility.SetAbbrPhoto(resString, m_MessageNamespace, attachFilePath, abbr)
                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                                ' A refused request stops the whole loop, so later entries get no
                                ' photo, and m_Fault and m_Response describe this entry's reply.
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            Continue For
                        Finally
                            If System.IO.File.Exists(attachFilePath) Then
                                System.IO.File.Delete(attachFilePath)
                            End If
                        End Try
                    End If
                Next

				' Also reached when no entry has a photo or the collection is empty, because Count
				' - 1 of an empty collection makes the loop run zero times.
				Return True

			Catch ex As Exception
				Return False
			End Try
		End Function

#End Region


#Region "GetProgramKeySmime"
		''' <summary>
		''' Same flow as GetAbbrPhoto, but for program keys. For each key flagged as holding S/MIME
		''' data, it sends AppReqGetSMime with AddressType ProgramKey and the key number, and
		''' SetProgramKeySmime reads the reply and the attachment into that key. GetProgramKey
		''' replaces ProgramKeyCollection with a new one, so it must run before this method, or the
		''' data set here is lost.
		''' </summary>
		Public Function GetProgramKeySmime() As Boolean
			If isSupportAbbr() = False Then
				Return True
			End If
			' Abbreviation support also gates this program-key method, so both checks must pass
			' before any request is sent.
			If isSupportGetSmimeForProramKey() = False Then
				Return True
			End If

			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim isCompact As Boolean = False
			Dim attachFilePath As String = ""
			Dim reqString As String
			Dim resString As String
			Dim i As Integer
			Dim progKey As CProgramKey

			Try
				For i = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
					progKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection(i)

					'if the smime not exists in the device memory ,the smime data should not be got from device'
					'in order to decrease the run time.'
					If progKey.SendConfiguration.AddressInfo.IsSmimeExist() = True Then
						Try
                            ' Uses the progsmimetemp_ prefix with the key number and a random
                            ' suffix. The pre-delete and the Finally cleanup work as in the photo
                            ' loop, so SetProgramKeySmime must use the file before the Try exits.
                            attachFilePath = String.Format(m_DataFolder + "\progsmimetemp_{0}_{1}.bin", progKey.KeyNo, m_rnd.Next)
                            If System.IO.File.Exists(attachFilePath) Then
								System.IO.File.Delete(attachFilePath)
							End If

                            reqString = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", m_AuthKey, progKey.KeyNo)
                            myLogger.XmlLog("GetProgramKeySmime_In", reqString)

                            resString = m_Req.Request("AppReqGetSMime", ncnt, timeout, reqString, attachFilePath, isCompact)
                            myLogger.XmlLog("GetProgramKeySmime_Out", resString)

                            m_Response = resString

                            myLogger.log(attachFilePath, "GetProgramKeySmime_AttachmentFile", "")

                            If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                                log("GetProgramKeySmime", True, progKey.KeyNo)
                                CMessageUtility.SetProgramKeySmime(resString, m_MessageNamespace, attachFilePath, progKey)
                            Else
                                log("GetProgramKeySmime", False, progKey.KeyNo)
                                m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                                GetOpenApiError()
                                ' A non-ACK reply abandons the remaining keys with False. An
                                ' exception instead is logged with the key number, and the loop
                                ' continues.
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetProgramKeySmime", False, progKey.KeyNo)
                            Continue For
                        Finally
                            If System.IO.File.Exists(attachFilePath) Then
                                System.IO.File.Delete(attachFilePath)
                            End If
                        End Try
                    End If
                Next

				Return True

			Catch ex As Exception
				Return False
			End Try
		End Function

#End Region



		''' <summary>
		''' Reads only the first abbreviated entry (Start 1, Length 1, SearchKey None, WellUse
		''' false, backup requested) and passes it to SetAbbrList for AbbrCollection. Unlike
		''' GetGroupAbbr and GetProgramKey, it does not rebuild the collection first, so the result
		''' depends on how SetAbbrList treats the entries already there.
		''' </summary>
		Public Function GetAbbrForEntryConfirm() As Boolean
			If isSupportAbbr() = False Then
				Return True
			End If

			Dim reqString As String
			Dim resString As String
			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim searchKey As String = "None"
			Dim wellUse As String = "false"
			Dim length As Integer = 1
			Dim reached As Integer

			Try
                reqString = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, 1, length)
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", reqString)

                resString = m_Req.Request("AppReqGetAbbr", ncnt, timeout, reqString)
				myLogger.XmlLog("GetAbbrForEntryConfirm_Out", resString)

				m_Response = resString

				If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
					' reached is not compared with anything here, since only one entry was
					' requested.
					reached = CMessageUtility.SetAbbrList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)

				Else
					m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
					GetOpenApiError()
					Return False
				End If

				Return True

			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Rebuilds GroupAbbrCollection with one default entry for each number from 1 to
		''' GroupAbbrConfiguration.MaxValue. It then reads the Scan group and then the Fax group,
		''' page by page, through SetGroupAbbrList. Both groups write into the same collection. A
		''' non-ACK page returns False and leaves the collection partly filled.
		''' </summary>
		Public Function GetGroupAbbr() As Boolean

			If isSupportGroupAbbr() = False Then
				Return True
			End If

			Dim groupAbbr As CGroupAbbr
			Dim index As Integer
			Dim ncnt As Integer = 0
			Dim reqString As String
			Dim resString As String
			Dim timeout As Integer = 1000
			Dim reached As Integer
			Dim length As Integer = 20
			Dim reqPage As Integer
			Dim reqPageCount As Integer

			Try
				' The old collection is dropped before MaxValue is parsed. If MaxValue is not an
				' integer, Integer.Parse throws, the outer Catch returns False, and the collection
				' is left empty.
				m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing

				m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection
				' Example: a MaxValue of "3" gives entries "1", "2" and "3". Each is a copy of a
				' freshly defaulted object, so the slots exist before any reply fills them.
				For index = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
					groupAbbr = New CGroupAbbr
					groupAbbr.SetDefault(True)
					groupAbbr.GroupAbbrNo = index.ToString()
					m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAbbr.Copy())
				Next

				' Pages hold 20 entries and there are at most 5 pages, so Start runs 1, 21, 41,
				' 61, 81 and at most 100 Scan entries are requested. The loop ends early when
				' SetGroupAbbrList returns less than 20. For example, 13 on the page starting at
				' 21 means no request starting at 41 is sent.
				For reqPage = 1 To 5
                    reqString = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", (reqPage - 1) * length + 1, length)

					myLogger.XmlLog("GetGroupAbbr_Scan_In", reqString)
					resString = m_Req.Request("AppReqGetGroupAbbr", ncnt, timeout, reqString)
					myLogger.XmlLog("GetGroupAbbr_Scan_Out", resString)

					m_Response = resString

					If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
						reached = CMessageUtility.SetGroupAbbrList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
						If reached < length Then Exit For
					Else
						m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                        GetOpenApiError()  'output warning to log
                        Return False
                    End If
                Next

                ' Uses the same paging for the Fax group with its own counter. It runs in full
                ' even when the Scan loop stopped after its first page.
                For reqPageCount = 1 To 5
                    reqString = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Fax", (reqPageCount - 1) * length + 1, length)

                    myLogger.XmlLog("GetGroupAbbr_Fax_In", reqString)
                    resString = m_Req.Request("AppReqGetGroupAbbr", ncnt, timeout, reqString)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", resString)

                    m_Response = resString

                    If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                        reached = CMessageUtility.SetGroupAbbrList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        If reached < length Then Exit For

                    Else
                        ' As in the Scan loop, a refused Fax page stores the fault, logs a warning
                        ' and returns False.
                        m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                        GetOpenApiError()  'output warning to log
                        Return False
                    End If
				Next

				Return True

			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Fetches only the first Scan group entry (Start 1, Length 1) into GroupAbbrCollection
		''' without rebuilding the collection. No Fax entries are requested.
		''' </summary>
		Public Function GetGroupAbbrForEntryConfirm() As Boolean
			If isSupportGroupAbbr() = False Then
				Return True
			End If

			Dim reqString As String
			Dim resString As String
			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim length As Integer = 1
			Dim reached As Integer

			Try
                reqString = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", 1, length)

                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", reqString)
				resString = m_Req.Request("AppReqGetGroupAbbr", ncnt, timeout, reqString)
				myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", resString)

				m_Response = resString

				If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
					reached = CMessageUtility.SetGroupAbbrList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                    GetOpenApiError()  'output warning to log
                    Return False
                End If

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Rebuilds ProgramKeyCollection with default keys numbered 1 to MaxValue, then pages
		''' through the Send group, merging each reply with SetProgramKeyList. SetProgramKeyList
		''' also receives the compact-XPS flag and the HDD-installed flag from DeviceAdminSetting,
		''' so those values must already be loaded when this runs.
		''' </summary>
		Public Function GetProgramKey() As Boolean
			If isSupportProgramKey() = False Then
				Return True
			End If
			Dim i As Integer, progKey As CProgramKey
			Dim j As Integer
			Dim reqString As String
			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim resString As String
			Dim reached As Integer
			Dim length As Integer = 100
			Dim max As Integer

			Try
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection

				Try
					' A MaxValue that does not parse becomes 0. No default keys are created, yet
					' the paging below still runs against the empty collection; GetGroupAbbr, by
					' contrast, returns False in the same case.
					max = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
				Catch ex As Exception
					max = 0
				End Try

                For i = 1 To max
                    progKey = New CProgramKey
                    progKey.SetDefault(True)
                    ' On A4 devices, each default key's scan original size is set to the A4
                    ' default before the copy is stored.
                    If m_targetDevice.IsA4Device() Then
                        progKey.ScanConfiguration.OriginalSize.SetDefaultForA4()
                    End If

                    progKey.KeyNo = i.ToString()
                    m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(progKey.Copy())
                Next

				' Start runs 1, 101, 201, 301 with Length 100, so at most 400 keys are requested.
				' A reply that returns less than 100, for example 37 on the first page, ends the
				' loop after one request.
				For j = 1 To 4
                    reqString = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, (j - 1) * length + 1, length, "Send")

                    myLogger.XmlLog("GetProgramKey_Send_In", reqString)

					resString = m_Req.Request("AppReqGetProgramKey", ncnt, timeout, reqString)

					myLogger.XmlLog("GetProgramKey_Send_Out", resString)

                    m_Response = resString

                    If CMessageUtility.IsAck(resString, m_MessageNamespace) Then
                        reached = CMessageUtility.SetProgramKeyList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
						If reached < length Then Exit For
					Else
                        m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                        GetOpenApiError()  'output warning to log
                        Return False
					End If
				Next

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Requests only the first program key (Start 1, Length 1), using SendGroup Scan instead of
		''' the Send used by GetProgramKey. It merges the reply into the existing collection without
		''' rebuilding it.
		''' </summary>
		Public Function GetProgramKeyForEntryConfirm() As Boolean
			If isSupportProgramKey() = False Then
				Return True
			End If
			Dim reqString As String
			Dim ncnt As Integer = 0
			Dim timeout As Integer = 1000
			Dim resString As String
			Dim reached As Integer
			Dim length As Integer = 1


			Try
                reqString = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>Scan</SendGroup><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, 1, length)

                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", reqString)
				resString = m_Req.Request("AppReqGetProgramKey", ncnt, timeout, reqString)
				myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", resString)

				m_Response = resString

				If CMessageUtility.IsAck(resString, m_MessageNamespace) Then
					reached = CMessageUtility.SetProgramKeyList(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                    GetOpenApiError()  'output warning to log
                    Return False
                End If

                Return True

			Catch ex As Exception
				Return False
			End Try
		End Function

		''' <summary>
		''' Requests the Authentication permanent setting and stores it in
		''' DeviceDataB02.Authentication.AuthSetting through SetAuthentication. If SetAuthentication
		''' rejects an ACK reply, the method returns False without setting m_Fault, so m_Fault
		''' describes only non-ACK failures. GetDevicePermanentSetting_AuthDevice later reads
		''' SimpleAuthenticateMode from this stored setting.
		''' </summary>
		Public Function GetDevicePermanentSetting_Authentication() As Boolean

			Dim resString As String
			Dim reqString As String
            reqString = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
			Dim ncnt As Integer = 0
			Dim timeout As Integer = 0

			Try
				myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", reqString)
				resString = m_Req.Request("AppReqGetDevicePermanentSetting", ncnt, timeout, reqString)
				myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", resString)

				m_Response = resString


				If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                    log("GetAuthPermanentSetting", True)
                    If CMessageUtility.SetAuthentication(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                        Return False
                    End If
                Else
					m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                    GetOpenApiError()  'output warning to log
                    log("GetAuthPermanentSetting", False)
                    Return False
                End If

				Return True
			Catch ex As Exception
				Return False
			End Try
		End Function

        ''' <summary>
        ''' Builds an AppReqSetDevicePermanentSetting request from the authentication settings in
        ''' m_targetDevice.DeviceData, not in the DeviceDataB02 that the Get methods fill. It sends
        ''' m_LockKey as well as m_AuthKey. The fragment from GetAuthSettingMessage is inserted
        ''' after RequestItem as it is, apart from the tag removal below.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim reqString As String
            Dim resString As String
            Dim ncnt As Integer = 0
            Dim timeout As Integer = 0
            Dim strAuthSetting As String
            Dim supportIPFilterSetting As Boolean

            Try
                supportIPFilterSetting = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                strAuthSetting = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, m_MessageNamespace, supportIPFilterSetting)
                reqString = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAuthSetting)

                'The sdk don't check ReusableTimeV2 ,this field must absent if no-record.'
                'In order to decrease the sdk fault'
                'Note:the tag::'
                'absent when the <ReusableTime /> field is no-record'
                'exist  when the <ReusableTime>field has record'
                '<ActiveDirectoryTicket Enabled="true">360</ActiveDirectoryTicket>'
                '<ReusableTimeV2 />'
                Dim serverSetting As DataObjectV69.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                If strAuthSetting.IndexOf("<ReusableTimeV2 />") > 1 Then
                    reqString = delTag(reqString, "<ActiveDirectoryTicket>")
                End If
                serverSetting = Nothing

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", reqString)
                resString = m_Req.Request("AppReqSetDevicePermanentSetting", ncnt, timeout, reqString)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", resString)

                m_Response = resString

                If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                    log("SetAuthPermanentSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                    GetOpenApiError()   'output warning to log
                    log("SetAuthPermanentSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

		''' <summary>
		''' Reads the AuthDevice permanent setting into PermanentSetting.AuthDeviceSetting through
		''' SetAuthDevice, passing the card type along. When SimpleAuthenticateMode, loaded earlier
		''' by GetDevicePermanentSetting_Authentication, is None, the method returns True without
		''' sending anything.
		''' </summary>
		Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

			Dim resString As String
			Dim cardType As String = ""

			Dim reqString As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

			Dim ncnt As Integer = 0
			Dim timeout As Integer = 0

			If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.None Then
				Return True
			End If

			' cardType stays empty unless card authentication devices are supported. getCardType
			' runs outside the Try, so an exception from it reaches the caller instead of turning
			' into False.
			If Me.isSupportAuthDeviceCard() = True Then
				cardType = getCardType()
            End If
            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", reqString)
                resString = m_Req.Request("AppReqGetDevicePermanentSetting", ncnt, timeout, reqString)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", resString)

                m_Response = resString

                If CMessageUtility.IsAck(resString, m_MessageNamespace) = True Then
                    log("GetAuthDeviceSetting", True)
                    ' If SetAuthDevice cannot apply an ACK reply, the method returns False and
                    ' leaves m_Fault unchanged.
                    If CMessageUtility.SetAuthDevice(resString, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, cardType) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resString, m_MessageNamespace)
                    GetOpenApiError()   'output warning to log
                    log("GetAuthDeviceSetting", False)
                    Return True
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

	End Class
End Namespace

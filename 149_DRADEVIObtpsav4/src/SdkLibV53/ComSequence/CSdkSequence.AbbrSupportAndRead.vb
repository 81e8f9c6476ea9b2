' Reads address-book data and capability flags from a device through request/response XML
' messages, and writes changed program page names back to it. Each public Get/Write method builds
' a request string, logs it, sends it through m_Req.Request and keeps the reply in m_Response. On
' an Ack it parses the reply into m_targetDevice.DeviceDataB02; on a non-Ack it records m_Fault,
' calls GetOpenApiError and returns False. The protected isSupport helpers gate this work on
' m_SupportApiList, m_OapVersion and flags already held in DeviceDataB02. isSupportAbbr reads the
' Address object that GetAbbrConfiguration parses its reply into, and the S/MIME and photo reads
' walk the AbbrCollection that GetAbbr builds, so those calls come first. A missing feature
' returns True without contacting the device, while False means a request was rejected, a parse
' step failed or an exception stopped the method.
Option Strict Off
Option Explicit On
Imports DRADEVIO.bt.psa.v4.DataObjectV53

Namespace SdkLibV53.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' Sends one AppReqSetProgramPageName request for each program page name in DeviceData that
        ''' differs from the entry at the same position in DeviceDataB02, so unchanged names cause
        ''' no device traffic. Progress is reported through NowExcutingStatus before each send. The
        ''' first non-Ack stops the loop with False, and True means every differing name was
        ''' accepted or there was nothing to send.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean

            'ログの設定

            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If
            Dim i As Integer
            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 0
            Dim requesttext As String
            Dim responseText As String
            ' A missing name list likewise counts as nothing to write rather than as a failure.
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim str As String = DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' Denominator of the progress text: with 5 names, the third entry is reported as the
            ' message followed by "3/5".
            Dim strNum As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count
            Try
                For i = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' Entries are matched by index, so the DeviceDataB02 list is expected to hold
                    ' at least as many entries in the same order. An index past its end throws,
                    ' and the Catch below turns that into a failure.
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i)) Then
                        RaiseEvent NowExcutingStatus(str & (i + 1) & strNum)
                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i)
                            ' The name goes through ToSafeHtml before being embedded in the XML
                            ' body. Index is taken from the entry itself, not from the loop
                            ' counter.
                            requesttext = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><LockKey>{3}</LockKey></AppReqSetProgramPageName>", m_AuthKey, .Index, Utility.CMessageUtility.ToSafeHtml(.Name), m_LockKey)
                            myLogger.XmlLog("WriteProgramPageName_In", requesttext)
                            responseText = m_Req.Request("AppReqSetProgramPageName", Cnt, SetCntMax, requesttext)
                            myLogger.XmlLog("WriteProgramPageName_Out", responseText)
                            ' m_Response keeps only the latest reply, so after a failure it holds
                            ' the response that was rejected.
                            m_Response = responseText
                            If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                                log("WriteProgramPageName", True)
                            Else
                                ' The fault from this reply is stored before GetOpenApiError runs,
                                ' and any later names in the list are not sent.
                                m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                                GetOpenApiError()
                                log("WriteProgramPageName", False)
                                Return False
                            End If
                        End With

                    End If


                Next

                ' Reached when the loop completes; an empty list sends nothing and still returns
                ' True.
                Return True
            Catch ex As Exception
                ' Any exception, including one from the request or from the index lookup above,
                ' ends the method with False after a failure log entry.
                log("WriteProgramPageName", False)
                Return False
            End Try

        End Function


        ''' <summary>
        '''  get auth capability information fromDevice.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetAuthCapability() As Boolean

            'log Setting

            Dim requesttext As String = "<AppReqGetAuthCapability />"

            ' Queries the authentication capability. Unlike the other requests in this file, this
            ' one carries no AuthKey. On an Ack the reply is parsed into
            ' DeviceDataB02.Authentication.AuthCapability.
            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 0
            Dim responseText As String

            Try
                myLogger.XmlLog("GetAuthCapability_In", requesttext)
                responseText = m_Req.Request("AppReqGetAuthCapability", Cnt, SetCntMax, requesttext)
                myLogger.XmlLog("GetAuthCapability_Out", responseText)
                m_Response = responseText
                If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                    ' A parser failure returns False even though the device acknowledged, and
                    ' m_Fault is left untouched in that case.
                    If Not Utility.CMessageUtility.SetAuthCapability(responseText, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception

                ' Exceptions return False without a log entry or a new fault, so m_Fault may still
                ' hold a value from an earlier call.
                Return False
            End Try
            Return True

        End Function

        '--------------------------------------------------------------------

        ''' <summary>
        '''  get abbreviated number configuration from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetAbbrConfiguration() As Boolean
            'log Setting

            Dim requesttext As String = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey)

            ' Reads the abbreviated-number configuration with the current AuthKey and stores it
            ' into DeviceDataB02.Address through SetAddressConfiguration. isSupportAbbr later
            ' reads AbbrConfiguration.Support from that same Address object.
            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 0
            Dim responseText As String

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", requesttext)
                responseText = m_Req.Request("AppReqGetAbbrConfiguration", Cnt, SetCntMax, requesttext)
                myLogger.XmlLog("GetAbbrConfiguration_Out", responseText)
                m_Response = responseText

                If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                    ' A False from the parser fails the method even though the device sent an Ack.
                    If Not Utility.CMessageUtility.SetAddressConfiguration(responseText, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Converts AbbrConfiguration.Support to Boolean without ever throwing. A missing
        ''' configuration object, or text other than True/False, raises an exception that is caught
        ''' and gives False.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        Protected Function isSupportPhotoData() As Boolean
            ' Every API-presence check in this file treats a missing m_SupportApiList as "not
            ' supported" instead of throwing.
            If m_SupportApiList Is Nothing = True Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing = True Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function



        ''' <summary>
        ''' Requires both the S/MIME read API and a protocol version of at least 3.2, encoded as
        ''' Major*100+Minor. Version 3.2 gives 302 and passes; 3.1 gives 301 and 2.9 gives 209, and
        ''' both fail.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If Not isSupportGetSmime() Then
                Return False
            End If

            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            Else
                Return False
            End If
        End Function


        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing = True Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function


        ''' <summary>
        ''' Applies the same 302 version threshold as the read check, on top of AppReqSetSMime being
        ''' listed.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then
                Return False
            End If

            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            Else
                Return False
            End If
        End Function


        ''' <summary>
        ''' Checks only the API list; unlike the program-key variants, there is no version gate.
        ''' </summary>
        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing = True Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        ''' <summary>
        ''' Box support follows whether the HDD loading option is installed, the same test
        ''' isSupportedSendMode applies to the Box send modes.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Any major version from 3 upward passes, whatever the minor number.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            If m_OapVersion.Major >= 3 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Decides whether a destination's send mode can be used on this device. Email, Ftp and Smb
        ''' are accepted unconditionally, each fax-type mode needs its matching SupportFunction
        ''' flag, and the three Box modes need the HDD option. For example, SendMode "SipFax" passes
        ''' only when IsSupportSipAdapter is set, and any unlisted mode string returns False.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As Device.Address.CAbbr) As Boolean
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                Case "Fax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return True
                    Else
                        Return False
                    End If

                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    Else
                        Return False
                    End If
                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    Else
                        Return False
                    End If
                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    Else
                        Return False
                    End If
                Case "Box"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    Else
                        Return False
                    End If
                Case "BoxBody"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    Else
                        Return False
                    End If
                Case "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    Else
                        Return False
                    End If
                Case Else
                    Return False
            End Select

            Return False
        End Function


        ''' <summary>
        '''  groupabbr flag
        '''</summary>
        '''<returns>true - suport</returns>
        '''	 false - not suport
        Protected Function isSupportGroupAbbr() As Boolean
            ' Unlike isSupportAbbr there is no Try here, so a Support value that Convert.ToBoolean
            ' cannot convert throws to the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        ''' <summary>
        '''  program key flag
        '''</summary>
        '''<returns>true - suport</returns>
        '''	 false - not suport
        Protected Function isSupportProgramKey() As Boolean
            ' Uses the same conversion as isSupportGroupAbbr, read from ProgramKeyConfiguration,
            ' and any conversion exception likewise reaches the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function


        ''' <summary>
        '''  address flag
        '''</summary>
        '''<returns>true - suport</returns>
        '''	 false - not suport
        Protected Function isMactAddress() As Boolean
            ' Returns True when any external certificate's subject e-mail address equals the
            ' administrator address in PermanentSetting. The scan stops at the first match, and an
            ' empty certificate list gives False.
            Dim mactflg As Boolean = False
            For cnt = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Item(cnt).SubjectEmailAddress.Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    mactflg = True
                    Exit For
                End If
            Next
            Return mactflg
        End Function
        ''' <summary>
        '''  get program key configuration from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetProgramKeyConfiguration() As Boolean
            'log Setting


            Dim requesttext As String = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)

            ' Requests the program key configuration. Its reply goes through the same
            ' SetAddressConfiguration parser and the same Address object as GetAbbrConfiguration.
            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 0
            Dim responseText As String

            Try

                myLogger.XmlLog("GetProgramKeyConfiguration_In", requesttext)
                responseText = m_Req.Request("AppReqGetProgramKeyConfiguration", Cnt, SetCntMax, requesttext)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", responseText)
                m_Response = responseText

                If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                    If Not Utility.CMessageUtility.SetAddressConfiguration(responseText, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                    GetOpenApiError()

                    Return False
                End If

            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


        ''' <summary>
        '''  get abbreviated number from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetAbbr() As Boolean

            'function check
            If isSupportAbbr() = False Then
                ' When the abbreviation feature is unsupported or unreadable, the method reports
                ' success and leaves AbbrCollection unchanged.
                Return True
            End If

            'abbr init
            Dim i As Integer


            'NWによっては１件取得もゆるくないので複数回に分けます
            Dim SearchKey As String = "None"
            ' SearchKey and WellUse are sent unchanged in every page request; only the offset
            ' moves from page to page.
            Dim WellUse As String = "false"
            Dim Cnt As Integer = 0
            ' Number of entries per page; a page that sets fewer than this ends the paging loop.
            Dim GetNum As Integer = 100
            Dim CntMax As Integer = 1000
            Dim responseText As String

            Dim SearchCnt As Integer
            Dim SettingNum As Integer
            Dim requesttext As String
            Dim defaultAbbr As Device.Address.CAbbr

            Try

                'To save failed data, add maxValue number. 
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                ' The old collection is discarded before any request, so a failed read leaves the
                ' freshly built collection rather than the previous contents.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New Device.Address.CAbbrCollection
                ' Creates one default entry per slot from 1 to MaxValue, each with its AbbrNo, so
                ' slots the device never returns still exist with default values. MaxValue "500"
                ' yields entries "1" to "500". A MaxValue that Integer.Parse rejects throws, and
                ' the method returns False.
                For i = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    defaultAbbr = New Device.Address.CAbbr
                    defaultAbbr.SetDefault(True)
                    defaultAbbr.AbbrNo = i.ToString()
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(defaultAbbr.Copy)
                Next

                ' At most 20 pages of 100 are requested, which covers offsets 1 to 2000; entries
                ' beyond 2000 are never asked for.
                For SearchCnt = 1 To 20
                    ' Start is 1-based: SearchCnt 1 asks for 1-100, and SearchCnt 3 asks for
                    ' 201-300. The BackUp flag and password text are the same in every page.
                    requesttext = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, SearchKey, WellUse, ((SearchCnt - 1) * GetNum) + 1, GetNum)

                    'log Setting
                    myLogger.XmlLog("GetAbbr_In", requesttext)
                    responseText = m_Req.Request("AppReqGetAbbr", Cnt, CntMax, requesttext)
                    myLogger.XmlLog("GetAbbr_Out", responseText)
                    m_Response = responseText

                    If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                        ' SetAbbrList merges the page into the pre-filled collection and returns
                        ' how many entries it set.
                        SettingNum = Utility.CMessageUtility.SetAbbrList(responseText, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' With 250 stored entries, the pages set 100, 100 and 50, and the third
                        ' page ends the loop. With exactly 200 entries, a third request that sets
                        ' 0 ends it.
                        If SettingNum < GetNum Then
                            'all item was taken, quit.
                            Exit For
                        End If
                    Else
                        ' A rejected page stops paging, but entries merged from earlier pages stay
                        ' in the collection.
                        m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                Next

                'userbox setting
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing = False Then
                    ' Runs only when user boxes are already held, copying box names into the
                    ' abbreviation entries.
                    Utility.CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If


            Catch ex As Exception
                Return False
            End Try


            Return True
        End Function

        ''' <summary>
        '''  get abbreviated number smime from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetAbbrSmime() As Boolean

            'function Check
            If isSupportAbbr() = False Then
                ' Both the abbreviation feature and the AppReqGetSMime API must be present;
                ' otherwise nothing is read and True is returned.
                Return True
            End If
            If isSupportGetSmime() = False Then
                Return True
            End If

            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 1000
            Dim AttachSendFlg As Boolean = False

            Dim responseText As String
            Dim requesttext As String

            Dim i As Integer
            Dim abbr As Device.Address.CAbbr
            Dim filename As String = ""

            Try
                ' Walks the collection GetAbbr built, including its default-filled slots, and
                ' contacts the device only for entries flagged IsSmimeExist.
                For i = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist Then
                        ' An exception for one entry or a non-Ack response aborts the whole
                        ' method.
                        Try
                            ' The temporary name combines AbbrNo with m_rnd.Next under
                            ' m_DataFolder. A leftover file with that name is deleted first, so no
                            ' stale file exists before the request.
                            filename = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If


                            requesttext = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "Abbr", abbr.AbbrNo)

                            'log Setting
                            myLogger.XmlLog("GetAbbrSmime_In", requesttext)
                            ' The temporary file name is passed to Request along with the request
                            ' text, and SetAbbrSmime below receives the same name after an Ack.
                            responseText = m_Req.Request("AppReqGetSMime", Cnt, SetCntMax, requesttext, filename, AttachSendFlg)
                            myLogger.XmlLog("GetAbbrSmime_Out", responseText)
                            m_Response = responseText
                            ' Logs the temporary path after every reply, whether it was
                            ' acknowledged or not.
                            myLogger.log(filename, "GetAbbrSmime_AttachmentFile", "")
                            If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                                ' Parses the reply together with the temporary file into the entry
                                ' fetched from AbbrCollection.
                                Utility.CMessageUtility.SetAbbrSmime(responseText, m_MessageNamespace, filename, abbr)
                            Else
                                log("Get_SMIME", False)
                                m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                            log("Get_SMIME", False)
                            Return False
                        Finally
                            ' Runs whether the entry succeeded, was rejected or threw, including
                            ' on the Return False paths, so the entry's temporary file is removed
                            ' in every case.
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If
                        End Try
                    End If
                Next
                ' Success is logged once after the loop, when every entry has been read.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True
            Catch ex As Exception

                Return False
            End Try
        End Function

        ''' <summary>
        '''  get abbreviated number Photo from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetAbbrPhoto() As Boolean

            'function Check
            If isSupportAbbr() = False Then
                Return True
            End If
            ' Gated on abbreviation support and on the device listing AppReqSetPhotoData.
            If isSupportPhotoData() = False Then
                Return True
            End If

            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 1000
            Dim AttachSendFlg As Boolean = False

            Dim responseText As String
            Dim requesttext As String

            Dim i As Integer
            Dim abbr As Device.Address.CAbbr
            Dim filename As String = ""
            Try
                ' Follows the same per-entry pattern as GetAbbrSmime, but with a photo request. It
                ' is limited to entries flagged IsPhotoExist, and every log entry carries the
                ' Photo resource text.
                For i = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)
                    If abbr.SendConfiguration.AddressInfo.IsPhotoExist Then
                        Try
                            filename = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If


                            ' AddressKind is fixed to Public for every entry, and AddressNo is the
                            ' entry's AbbrNo.
                            requesttext = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, abbr.AbbrNo)

                            'log Setting
                            myLogger.XmlLog("GetAbbrPhoto_In", requesttext)
                            responseText = m_Req.Request("AppReqGetPhotoData", Cnt, SetCntMax, requesttext, filename, AttachSendFlg)
                            myLogger.XmlLog("GetAbbrPhoto_Out", responseText)
                            m_Response = responseText
                            myLogger.log(filename, "GetAbbrPhoto_AttachmentFile", "")
                            If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                                ' Success is logged before the photo is applied. An exception from
                                ' SetAbbrPhoto is logged as a failure by the inner Catch.
                                log("GetAbbrPhoto", True, DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("Photo"))
                                Utility.CMessageUtility.SetAbbrPhoto(responseText, m_MessageNamespace, filename, abbr)
                            Else
                                log("GetAbbrPhoto", False, DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetAbbrPhoto", False, DRADEVIO.bt.psa.v4.SdkLibV53.Logger.CResourceUtility.GetResourceMessage("Photo"))
                            Return False
                        Finally
                            ' Deletes the temporary photo file in every outcome, including the
                            ' Return False paths above.
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If
                        End Try

                    End If
                Next

                ' Returns True once every flagged entry has been read; unlike GetAbbrSmime, no
                ' summary log entry is written.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        '''  get program key smime from Device.
        '''</summary>
        '''<returns>true - successed</returns>
        '''	 false - failed
        Public Function GetProgramKeySmime() As Boolean

            'function Check
            If isSupportAbbr() = False Then
                ' Gated on abbreviation support and on the S/MIME read API at protocol version 3.2
                ' or later.
                Return True
            End If
            If isSupportGetSmimeForProramKey() = False Then
                Return True
            End If

            Dim Cnt As Integer = 0
            Dim SetCntMax As Integer = 1000
            Dim AttachSendFlg As Boolean = False

            Dim responseText As String
            Dim requesttext As String

            Dim i As Integer
            Dim programKey As Device.Address.CProgramKey
            Dim filename As String = ""
            Try
                ' Walks ProgramKeyCollection as already held in DeviceDataB02; if that collection
                ' was never filled, the access throws and the outer Catch returns False.
                For i = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    programKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(i)
                    If programKey.SendConfiguration.AddressInfo.IsSmimeExist Then
                        Try
                            ' The temporary file is named from KeyNo plus m_rnd.Next and is
                            ' deleted beforehand if a file of that name already exists.
                            filename = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", programKey.KeyNo, m_rnd.Next)
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If

                            ' Sends AddressType ProgramKey with the key number, where GetAbbrSmime
                            ' sends Abbr with the abbreviation number; both use AppReqGetSMime.
                            requesttext = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "ProgramKey", programKey.KeyNo)
                            'log Setting

                            myLogger.XmlLog("GetProgramKeySmime_In", requesttext)
                            responseText = m_Req.Request("AppReqGetSMime", Cnt, SetCntMax, requesttext, filename, AttachSendFlg)
                            myLogger.XmlLog("GetProgramKeySmime_Out", responseText)
                            m_Response = responseText
                            myLogger.log(filename, "GetProgramKeySmime_AttachmentFile", "")
                            If Utility.CMessageUtility.IsAck(responseText, m_MessageNamespace) Then
                                ' Each success, rejection or exception is logged with the KeyNo,
                                ' and success is logged before SetProgramKeySmime parses the
                                ' reply.
                                log("GetProgramKeySmime", True, programKey.KeyNo)
                                Utility.CMessageUtility.SetProgramKeySmime(responseText, m_MessageNamespace, filename, programKey)
                            Else
                                log("GetProgramKeySmime", False, programKey.KeyNo)
                                m_Fault = Utility.CMessageUtility.GetFault(responseText, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                            log("GetProgramKeySmime", False, programKey.KeyNo)
                            Return False
                        Finally
                            ' The Finally block removes the key's temporary file on success,
                            ' rejection and exception alike.
                            If System.IO.File.Exists(filename) Then
                                System.IO.File.Delete(filename)
                            End If
                        End Try
                    End If
                Next

                ' Returns True once every flagged key has been read, or at once when the
                ' collection is empty.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class
End Namespace

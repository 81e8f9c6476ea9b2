' Sends XML requests to a device through m_Req.Request and stores the replies. The Write methods
' send working-day settings month by month and changed program page names, both taken from
' DeviceData. The Get methods read the authentication capability, the abbreviated-address and
' program-key configuration, the abbreviated address list, and per-entry S/MIME and photo
' attachments into DeviceDataB02. Every request takes the same path: build the body, log it, send
' it, log the reply and keep it in m_Response, then test IsAck; on a negative reply m_Fault is
' filled by GetFault, GetOpenApiError is called and the method returns False. The protected
' isSupport helpers decide whether a request is sent at all, from m_SupportApiList, m_OapVersion
' or flags already held in DeviceDataB02, so those flags must be present before GetAbbr and the
' attachment readers run.
Imports System.Collections.Specialized
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV65
Imports DRADEVIO.bt.psa.v4.SdkLibV65.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.CMessageUtility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV65.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Write"

#Region "対象デバイスの稼働日設定をライト"

        ''' <summary>
        ''' 対象デバイスの稼働日設定をライト
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteWorkingDaySetting() As Boolean
            ' result and appendix are only passed through to m_Req.Request; nothing in this method
            ' reads them back.
            Dim result As Integer = 0
            Dim appendix As Integer = 0


            Dim workingDayMsg As String
            Dim workingDaySetting As DataObjectV65.Device.AdminSetting.Permanent.CWorkingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            Dim lastYear As Integer
            Dim lastMonth As Integer
            Dim startYear As Integer
            Dim startMonth As Integer

            ' The month range and each month's settings both come from DeviceData, and one request
            ' is sent for every month in the range.
            startYear = workingDaySetting.WorkingDaySettingList.GetStartYear()
            startMonth = workingDaySetting.WorkingDaySettingList.GetStartMonth()
            lastYear = workingDaySetting.WorkingDaySettingList.GetEndYear()
            lastMonth = workingDaySetting.WorkingDaySettingList.GetEndMonth()

            Dim targetYear As Integer
            Dim targetMonth As Integer
            For targetYear = startYear To lastYear
                ' Only the first year starts at startMonth and only the last year stops at
                ' lastMonth. For example, start month 11 of year Y and end month 2 of year Y+1
                ' give months 11 and 12 of Y, then 1 and 2 of Y+1, which is four requests.
                For targetMonth = If(targetYear = startYear, startMonth, 1) To If(targetYear = lastYear, lastMonth, 12)
                    ' GetWorkingDaySettingListMessage turns that month's setting into the XML
                    ' fragment inserted at {4}, after the Year and Month elements.
                    workingDayMsg = GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(targetYear, targetMonth), m_MessageNamespace)
                    Dim reqBody As String = String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, targetYear, targetMonth, workingDayMsg)
                    'configファイルのログ設定を確認し、ログ出力する
                    myLogger.XmlLog("WriteWorkingDaySetting_In", reqBody)
                    Dim resp As String = m_Req.Request("AppReqSetWorkingDaySetting", result, appendix, reqBody)   '要求の発行
                    'configファイルのログ設定を確認し、ログ出力する
                    myLogger.XmlLog("WriteWorkingDaySetting_Out", resp)
                    m_Response = resp

                    ' The first negative reply ends the loop, so earlier months stay written and
                    ' later months are never sent.
                    If IsAck(resp, m_MessageNamespace) = True Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        m_Fault = GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        Return False
                    End If
                Next
            Next

            ' Reached only when every month was acknowledged. If the start lies after the end,
            ' both loops run zero times and True is returned without any request.
            Return True

        End Function

#End Region

        ''' <summary>
        ''' プログラムページ名をライト
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteProgramPageName() As Boolean
            ' A device whose supported API list lacks this request is skipped with True, so the
            ' caller sees success.
            If m_SupportApiList.Contains("AppReqSetProgramPageName") = False Then
                Return True
            End If

            Dim strProofreadmode As String
            Dim progess As Integer
            Dim ret As Integer = 0
            Dim appendix As Integer = 0
            ' With no list there is nothing to write, and this also counts as success.
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim StatusMessage As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' The progress text is StatusMessage followed by the 1-based index and this total. For
            ' example, the third of 10 entries shows StatusMessage then 3/10.
            Dim TotalCount As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count
            Try


                For progess = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' An entry is sent only when Equals reports a difference from the entry at the
                    ' same position in DeviceDataB02. If the DeviceDataB02 list has fewer entries,
                    ' the indexing throws and the Catch returns False.
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(progess).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(progess)) Then
                        ' Raised only for changed entries, so the reported numbers can skip, for
                        ' example 2/10 then 5/10.
                        RaiseEvent NowExcutingStatus(StatusMessage & (progess + 1) & TotalCount)
                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(progess)
                            ' The name passes through ToSafeHtml before it is placed in the Name
                            ' element, while Index and the keys are inserted as they are.
                            Dim reqBody As String = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><LockKey>{3}</LockKey></AppReqSetProgramPageName>", m_AuthKey, .Index, ToSafeHtml(.Name), m_LockKey)
                            myLogger.XmlLog("WriteProgramPageName_In", reqBody)
                            strProofreadmode = m_Req.Request("AppReqSetProgramPageName", ret, appendix, reqBody)
                            myLogger.XmlLog("WriteProgramPageName_Out", strProofreadmode)
                            m_Response = strProofreadmode

                            If IsAck(strProofreadmode, m_MessageNamespace) = True Then
                                log("WriteProgramPageName", True)
                            Else
                                m_Fault = GetFault(strProofreadmode, m_MessageNamespace)
                                GetOpenApiError()
                                log("WriteProgramPageName", False)
                                Return False
                            End If
                        End With
                    End If
                Next

            Catch ex As Exception
                ' Any exception, including one thrown by a NowExcutingStatus handler, is logged as
                ' a failed write and reported as False.
                log("WriteProgramPageName", False)
                Return False
            End Try
            Return True
        End Function

#End Region

        ''' <summary>
        ''' 認証方式を取得
        ''' </summary>
        ''' <returns></returns>
        Public Function GetAuthCapability() As Boolean
            Dim resp As String
            Dim ret As Boolean
            'コマンド送信応答結果
            Dim result As Integer = 0
            Dim appendix As Integer = 0
            ' This body has no OperatorInfo, so unlike the other requests here it does not use
            ' m_AuthKey.
            Dim reqBody As String = "<AppReqGetAuthCapability />"
            Try
                '認証方式要求の生成
                myLogger.XmlLog("GetAuthCapability_In", reqBody)

                '要求の発行
                resp = m_Req.Request("AppReqGetAuthCapability", result, appendix, reqBody)
                '応答電文を内部変数に格納
                myLogger.XmlLog("GetAuthCapability_Out", resp)
                m_Response = resp
                If IsAck(resp, m_MessageNamespace) = True Then
                    ' SetAuthCapability parses the acknowledged reply into
                    ' DeviceDataB02.Authentication.AuthCapability. A False from it is passed on
                    ' without setting m_Fault.
                    ret = SetAuthCapability(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability)
                    If ret = False Then
                        Return False
                    End If
                Else
                    m_Fault = GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' An exception returns False without touching m_Fault, so m_Fault may still hold a
                ' fault from an earlier call.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮時のコマンド発行
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetAbbrConfiguration() As Boolean

            'コマンド送信応答結果
            Dim result As Integer
            Dim appendix As Integer
            Dim reqBody As String = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey)
            result = 0
            appendix = 0

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", reqBody)
                Dim resp As String = m_Req.Request("AppReqGetAbbrConfiguration", result, appendix, reqBody)   '要求の発行
                myLogger.XmlLog("GetAbbrConfiguration_Out", resp)
                m_Response = resp

                If IsAck(resp, m_MessageNamespace) = True Then
                    ' The reply is parsed into DeviceDataB02.Address, the same object from which
                    ' isSupportAbbr and GetAbbr later read AbbrConfiguration.Support and MaxValue.
                    Dim ret As Boolean = SetAddressConfiguration(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address)
                    If ret = False Then
                        Return False
                    End If
                Else
                    m_Fault = GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Any exception here yields False: a missing object on the path, or a Support value that
        ''' Convert.ToBoolean cannot read. This helper is what lets the abbreviated-address readers
        ''' skip quietly.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A missing API list counts as unsupported; otherwise the request name must be found in
        ''' m_SupportApiList.
        ''' </summary>
        Protected Function isSupportPhotoData() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        ''' <summary>
        ''' S/MIME for program keys needs the get request in the API list and a protocol version of
        ''' at least 3.2. Major*100+Minor maps 3.2 to 302, which passes, 3.1 to 301, which fails,
        ''' and 4.0 to 400, which passes.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean

            If Not isSupportGetSmime() Then
                Return False
            End If

            Dim ver As Integer = m_OapVersion.Major * 100 + m_OapVersion.Minor
            If ver >= 302 Then
                Return True
            End If
            Return False
        End Function

        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        ''' <summary>
        ''' Same rule as isSupportGetSmimeForProramKey, applied to AppReqSetSMime.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean

            If Not isSupportSetSmime() Then
                Return False
            End If

            Dim ver As Integer = m_OapVersion.Major * 100 + m_OapVersion.Minor
            If ver >= 302 Then
                Return True
            End If
            Return False
        End Function

        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function


        ''' <summary>
        ''' Read directly from the HDD flag in DeviceDataB02. Unlike isSupportAbbr there is no Try
        ''' here, so a missing object on the path raises an exception to the caller.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Only the major version counts here: any 3.x or later returns True, and any 2.x returns
        ''' False.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            Dim ver As Integer = m_OapVersion.Major
            If ver >= 3 Then
                Return True
            End If
            Return False
        End Function

        Protected Function isSupportedSendMode(abbr As DataObjectV65.Device.Address.CAbbr) As Boolean

            ' The string match is exact. Email, Ftp and Smb are always accepted; each other known
            ' mode depends on a capability flag in DeviceDataB02, and all three Box modes depend
            ' on the installed HDD.
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                Case "Fax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax = True Then
                        Return True
                    End If
                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax = True Then
                        Return True
                    End If
                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True Then
                        Return True
                    End If
                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True Then
                        Return True
                    End If
                Case "Box"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If
                Case "BoxBody"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If
                Case "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If
                Case Else
                    Return False
            End Select

            ' Reached when a capability-dependent mode's flag is not True, because those Case
            ' branches fall through instead of returning.
            Return False
        End Function

        ''' <summary>
        ''' Unlike isSupportAbbr, neither this nor isSupportProgramKey catches exceptions, so an
        ''' unreadable Support value surfaces to the caller.
        ''' </summary>
        Protected Function isSupportGroupAbbr() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' True as soon as any external certificate's SubjectEmailAddress equals the admin address
        ''' held in DeviceDataB02. An empty certificate list gives False.
        ''' </summary>
        Protected Function isMactAddress() As Boolean
            Dim IsMact As Boolean = False
            For index As Integer = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(index).SubjectEmailAddress.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    IsMact = True
                    Exit For
                End If
            Next
            Return IsMact
        End Function

        ''' <summary>
        ''' プログラムキー設定の取得
        ''' </summary>
        Public Function GetProgramKeyConfiguration() As Boolean
            'POSTメソッドで送るデータ

            'コマンド送信応答結果
            Dim result As Integer
            Dim appendix As Integer
            Dim reqBody As String = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)
            result = 0
            appendix = 0

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", reqBody)
                Dim resp As String = m_Req.Request("AppReqGetProgramKeyConfiguration", result, appendix, reqBody)   '要求の発行
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", resp)
                m_Response = resp

                If IsAck(resp, m_MessageNamespace) = True Then
                    ' Program-key configuration is parsed by the same SetAddressConfiguration into
                    ' DeviceDataB02.Address, so the result is stored alongside the
                    ' abbreviated-address configuration.
                    Dim ret As Boolean = SetAddressConfiguration(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address)
                    If ret = False Then
                        Return False
                    End If
                Else
                    m_Fault = GetFault(resp, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function


        ''' <summary>
        ''' 短縮宛先一覧を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetAbbr() As Boolean

            ' Without abbreviated-address support nothing is read and True is returned, leaving
            ' AbbrCollection as it was.
            If isSupportAbbr() = False Then
                Return True
            End If

            Dim abbrCount As Integer
            Dim result As Integer
            Dim abbr As DataObjectV65.Device.Address.CAbbr
            ' A fixed condition is sent on every page: SearchKey None and WellUse false.
            Dim searchKey As String = "None"
            Dim lens As Integer
            Dim resp As String
            Dim reqBody As String
            Dim wellUse As String = "false"

            result = 0
            ' length goes into the third argument of m_Req.Request, the position where the other
            ' calls pass appendix.
            Dim length As Integer = 1000

            ' Pages of splitCount entries are requested by offset. Together with the 20-iteration
            ' limit below, at most 2000 entries are fetched.
            Dim splitCount As Integer = 100
            Try
                ' AbbrCollection is rebuilt from scratch on each call, so entries from a previous
                ' read do not survive.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New DataObjectV65.Device.Address.CAbbrCollection
                ' Integer.Parse throws when MaxValue is not numeric, and the Catch then returns
                ' False.
                For abbrCount = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    abbr = New DataObjectV65.Device.Address.CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = abbrCount.ToString
                    ' A copy of each default entry is added, so every number from 1 to MaxValue
                    ' has an entry before SetAbbrList receives the collection.
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy)
                Next
                For ii As Integer = 1 To 20

                    ' Start is 1-based. For example, ii = 3 gives Start (3-1)*100+1 = 201 with
                    ' Length 100.
                    reqBody = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, ((ii - 1) * splitCount) + 1, splitCount)

                    myLogger.XmlLog("GetAbbr_In", reqBody)
                    resp = m_Req.Request("AppReqGetAbbr", result, length, reqBody)
                    myLogger.XmlLog("GetAbbr_Out", resp)
                    m_Response = resp
                    If IsAck(resp, m_MessageNamespace) = True Then
                        ' The count returned by SetAbbrList decides whether another page is
                        ' requested.
                        lens = SetAbbrList(resp, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                    Else
                        m_Fault = GetFault(resp, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If

                    ' A short page ends the paging. For example, 250 entries come back as pages of
                    ' 100, 100 and 50, and the loop exits after the third. A count that is an
                    ' exact multiple of 100 costs one extra request, which returns fewer.
                    If lens < splitCount Then
                        Exit For
                    End If
                Next
                ' Box names are applied only when DeviceBox.UserBoxList has already been filled.
                If Not m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList Is Nothing Then
                    SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                ' True means every page was acknowledged; no check is made that MaxValue entries
                ' were actually returned.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮宛先のSmime一覧を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetAbbrSmime() As Boolean

            If isSupportAbbr() = False Then
                Return True
            End If

            ' Both abbreviated-address support and AppReqGetSMime in the API list are needed.
            ' Otherwise the method succeeds without requesting anything.
            If Not isSupportGetSmime() Then
                Return True
            End If

            Dim result As Integer = 0

            Dim isCheckHash As Boolean = False
            Dim timeout As Integer = 1000
            Dim abbr As DataObjectV65.Device.Address.CAbbr
            Dim savepath As String = ""

            Try
                ' Iterates AbbrCollection as left by GetAbbr and requests S/MIME data only for
                ' entries whose IsSmimeExist is True.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)

                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Dim reqBody As String
                        Dim resp As String
                        Try

                            ' The temporary name combines the entry number with a random number
                            ' under m_DataFolder. For example, entry 12 with random 4711 gives
                            ' abbrsmimetemp_12_4711.bin.
                            savepath = String.Format(Me.m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())

                            ' Any leftover file at that path is removed first, so the reply is not
                            ' mixed with older content.
                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                            'Abbr固定
                            reqBody = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "Abbr", abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrSmime_In", reqBody)
                            ' The attachment path and isCheckHash go with the request, and
                            ' SetAbbrSmime reads from the same savepath afterwards.
                            resp = m_Req.Request("AppReqGetSMime", result, timeout, reqBody, savepath, isCheckHash)
                            myLogger.XmlLog("GetAbbrSmime_Out", resp)
                            m_Response = resp

                            ' Only the path of the attachment file is logged here.
                            myLogger.log(savepath, "GetAbbrSmime_AttachmentFile", "")

                            If IsAck(resp, m_MessageNamespace) = True Then
                                SetAbbrSmime(resp, m_MessageNamespace, savepath, abbr)
                            Else
                                ' Returning False inside the inner Try still runs the Finally, so
                                ' the temporary file is removed before the method returns.
                                log("Get_SMIME", False)
                                m_Fault = GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                        Finally
                            ' An exception for one entry is absorbed by the empty Catch and the
                            ' loop moves on to the next entry. In every case the Finally removes
                            ' the temporary file.
                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                        End Try
                    End If
                Next

                'ACK電文受信
                log("Get_SMIME", True)
                ' Reaching here means no entry got a negative reply. Entries that threw were
                ' skipped, yet success was still logged once just above.
                abbr = Nothing
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 短縮宛先の写真一覧を取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Public Function GetAbbrPhoto() As Boolean

            If isSupportAbbr() = False Then
                Return True
            End If

            ' Photos are read only when the device lists AppReqSetPhotoData; isSupportPhotoData
            ' tests that name, not a get request.
            If isSupportPhotoData() = False Then
                Return True
            End If

            Dim result As Integer = 0

            Dim isCheckHash As Boolean = False
            Dim timeout As Integer = 1000
            Dim abbr As DataObjectV65.Device.Address.CAbbr
            Dim savepath As String = ""

            Try
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1

                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)

                    ' Only entries whose IsPhotoExist is True are requested, one at a time, each
                    ' with its own temporary file.
                    If abbr.SendConfiguration.AddressInfo.IsPhotoExist() Then
                        Dim reqBody As String
                        Dim resp As String
                        Try

                            ' Same naming scheme as the S/MIME reader, with the abbrphototemp
                            ' prefix, so parallel temporary files for one entry do not collide.
                            savepath = String.Format(Me.m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())

                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                            ' The request uses AddressKind Public and the entry's AbbrNo as
                            ' AddressNo.
                            reqBody = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrPhoto_In", reqBody)
                            resp = m_Req.Request("AppReqGetPhotoData", result, timeout, reqBody, savepath, isCheckHash)
                            myLogger.XmlLog("GetAbbrPhoto_Out", resp)
                            m_Response = resp

                            myLogger.log(savepath, "GetAbbrPhoto_AttachmentFile", "")

                            If IsAck(resp, m_MessageNamespace) = True Then
                                ' Success is logged before SetAbbrPhoto runs, so an exception
                                ' inside SetAbbrPhoto is absorbed by the inner Catch after the
                                ' success line has been written.
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                SetAbbrPhoto(resp, m_MessageNamespace, savepath, abbr)
                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                        Finally
                            ' The downloaded photo file is removed whether the entry succeeded,
                            ' got a negative reply or threw.
                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                        End Try
                    End If
                Next

                'ACK電文受信
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        Public Function GetProgramKeySmime() As Boolean

            ' Gated on abbreviated-address support as well as the program-key S/MIME version rule,
            ' so a device without abbreviated addresses skips this read with True.
            If isSupportAbbr() = False Then
                Return True
            End If

            If isSupportGetSmimeForProramKey() = False Then
                Return True
            End If

            Dim result As Integer = 0

            Dim isCheckHash As Boolean = False
            Dim timeout As Integer = 1000
            Dim progkey As DataObjectV65.Device.Address.CProgramKey
            Dim savepath As String = ""

            Try
                ' Walks ProgramKeyCollection from DeviceDataB02, which must already be filled;
                ' only keys whose IsSmimeExist is True are requested.
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1

                    progkey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(i)
                    If progkey.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Dim reqBody As String
                        Dim resp As String
                        Try

                            ' The temporary file name uses KeyNo instead of AbbrNo, with the
                            ' progsmimetemp prefix.
                            savepath = String.Format(Me.m_DataFolder & "\progsmimetemp_{0}_{1}.bin", progkey.KeyNo, m_rnd.Next())

                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                            'ProgramKey固定
                            reqBody = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", m_AuthKey, progkey.KeyNo)
                            myLogger.XmlLog("GetProgramKeySmime_In", reqBody)
                            resp = m_Req.Request("AppReqGetSMime", result, timeout, reqBody, savepath, isCheckHash)
                            myLogger.XmlLog("GetProgramKeySmime_Out", resp)
                            m_Response = resp

                            myLogger.log(savepath, "GetProgramKeySmime_AttachmentFile", "")

                            If IsAck(resp, m_MessageNamespace) = True Then
                                ' Both success and failure are logged with the KeyNo, so each
                                ' key's result can be traced separately.
                                log("GetProgramKeySmime", True, progkey.KeyNo)
                                SetProgramKeySmime(resp, m_MessageNamespace, savepath, progkey)
                            Else
                                log("GetProgramKeySmime", False, progkey.KeyNo)
                                m_Fault = GetFault(resp, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If

                        Catch ex As Exception
                        Finally
                            ' The temporary file is removed after every key, including on a
                            ' negative reply, where the Return False still passes through this
                            ' Finally.
                            If File.Exists(savepath) Then
                                File.Delete(savepath)
                            End If

                        End Try
                    End If
                Next

                'ACK電文受信
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class

End Namespace

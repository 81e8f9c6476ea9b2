' Part of the CSdkSequence class that talks to a device through OpenAPI: it writes working-day
' calendars and program page names, reads auth capability, address-book (Abbr) and program key
' configuration, the Abbr list, and per-entry S/MIME and photo data, and answers feature-support
' questions. Every exchange follows one pattern: build an XML request with m_AuthKey (plus
' m_LockKey for writes), log it, send it through m_Req.Request, log the reply, keep it in
' m_Response, then test IsAck and on failure store m_Fault and call GetOpenApiError. Writes take
' data from DeviceData, while reads fill DeviceDataB02. Feature gates come from m_SupportApiList,
' m_OapVersion and the B02 device details. GetAbbr sizes its list from AbbrConfiguration.MaxValue
' on the same Address object that GetAbbrConfiguration passes to SetAddressConfiguration, and
' GetAbbrSmime and GetAbbrPhoto walk the AbbrCollection that GetAbbr rebuilds, so those reads
' depend on that order.
Imports System.Collections.Specialized

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV62.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "protected member(Access from child class)"
        ' Target Device Info
        ' Request
        ' Response via OpenAPI

#End Region

#Region "event"

#End Region

#Region "Write Public"
        ''' <summary>
        ''' Writing Working Day Settings
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WriteWorkingDaySetting() As Boolean
            ' Each monthly request is sent with zero retry count and zero retry interval.
            Dim RetryCount As Integer = 0
            Dim RetryInterval As Integer = 0
            Dim Message As String
            Dim Request As String
            Dim Response As String

            ' The period to write is bounded by the start and end year and month that the setting
            ' list reports, taken once before the loop.
            Dim workingday As CWorkingDaySetting = Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
            Dim startYear As Integer = workingday.WorkingDaySettingList.GetStartYear
            Dim startMonth As Integer = workingday.WorkingDaySettingList.GetStartMonth
            Dim endYear As Integer = workingday.WorkingDaySettingList.GetEndYear
            Dim endMonth As Integer = workingday.WorkingDaySettingList.GetEndMonth

            ' For a start of year Y month 11 and an end of year Y+1 month 2, the loops send Y/11,
            ' Y/12, Y+1/1 and Y+1/2, which is four requests. If the start year is after the end
            ' year, no request is sent and the method returns True.
            For YearCount As Integer = startYear To endYear
                ' Only the first year starts at startMonth and only the last year stops at
                ' endMonth; any year in between runs from 1 to 12. If the start and end fall in
                ' the same year with startMonth greater than endMonth, that year sends nothing.
                For MonthCount As Integer = If(YearCount = startYear, startMonth, 1) To If(YearCount = endYear, endMonth, 12)
                    ' The body for one month comes from that month's setting, which
                    ' GetMonthlySetting picks out of the same list that workingday points to.
                    Message = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetWorkingDaySettingListMessage( _
                        Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(YearCount, MonthCount), Me.m_MessageNamespace)

                    ' The monthly body in slot 4 goes into the request verbatim as XML, while year
                    ' and month are written as plain integers.
                    Request = String.Format("<AppReqSetWorkingDaySetting>" _
                    + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    + "<LockKey>{1}</LockKey>" _
                    + "<Year>{2}</Year>" _
                    + "<Month>{3}</Month>" _
                    + "{4}" _
                    + "</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, YearCount, MonthCount, Message)

                    ' The request and the reply are logged under the _In and _Out names so that
                    ' each exchange can be paired in the log.
                    Me.myLogger.XmlLog("WriteWorkingDaySetting_In", Request)
                    ' Execute Set via OpenAPI
                    Response = Me.m_Req.Request("AppReqSetWorkingDaySetting", RetryCount, RetryInterval, Request)
                    Me.myLogger.XmlLog("WriteWorkingDaySetting_Out", Response)

                    ' m_Response is overwritten every month, so after a failure it holds the reply
                    ' that failed.
                    Me.m_Response = Response
                    ' Result Analysis
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        ' Success is logged for each acknowledged month, not once for the whole
                        ' period.
                        Me.log("WriteWorkingDaySetting", True)
                    Else
                        ' At the first month without an Ack, the fault is recorded and the method
                        ' stops. Months already acknowledged are not undone here, and the later
                        ' months are not sent.
                        Me.m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        Me.log("WriteWorkingDaySetting", False)
                        Return False
                    End If
                Next
            Next

            ' This is reached only when every month in the range was acknowledged or the range was
            ' empty. This method has no Try block, so exceptions from the request or the helpers
            ' reach the caller.
            Return True
        End Function

        ''' <summary>
        ''' Write Page Name via OpenAPI.
        ''' </summary>
        ''' <remarks></remarks>
        Public Function WriteProgramPageName() As Boolean
            ' When the device does not list this API, the method reports success without sending
            ' anything.
            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If

            Dim i As Integer
            Dim RetryCount As Integer = 0
            Dim RetryInterval As Integer = 0

            ' With no page name list there is nothing to write, which is also counted as success.
            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim message As String = CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' This builds the progress suffix: with 10 names, the third changed entry is reported
            ' as the resource text followed by "3/10".
            Dim countmsg As String = "/" + CType(m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count, String)
            Try
                ' Entries are compared by index with the B02 copy, and only differing ones are
                ' sent. If the B02 list is missing or shorter, the exception lands in the Catch
                ' below and the method returns False.
                For i = 0 To (m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1)
                    If Not m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(i)) Then
                        ' The status event fires before each send, so listeners see which entry is
                        ' in progress.
                        RaiseEvent NowExcutingStatus(message + CType((i + 1), String) + countmsg)

                        Dim name As CProgramPageName = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)

                        ' The name is escaped with ToSafeHtml before it goes into the XML, while
                        ' Index and LockKey are inserted as they are.
                        Dim Request As String = String.Format("<AppReqSetProgramPageName>" _
                                                         + "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                                         + "<Index>{1}</Index>" _
                                                         + "<Name>{2}</Name>" _
                                                         + "<LockKey>{3}</LockKey>" _
                                                         + "</AppReqSetProgramPageName>", m_AuthKey, name.Index, CMessageUtility.ToSafeHtml(name.Name), m_LockKey)
                        myLogger.XmlLog("WriteProgramPageName_In", Request)
                        ' Execute Set via OpenAPI
                        Dim Response = m_Req.Request("AppReqSetProgramPageName", RetryCount, RetryInterval, Request)
                        myLogger.XmlLog("WriteProgramPageName_Out", Response)
                        m_Response = Response
                        ' Result Analysis
                        If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                            log("WriteProgramPageName", True)
                        Else
                            ' A non-Ack reply stops at the first failed entry and returns False.
                            ' Entries already sent stay written.
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteProgramPageName", False)
                            Return False
                        End If

                        name = Nothing
                    End If
                Next
            Catch e As Exception
                ' Any exception is logged as a failure and returns False, but m_Fault is not set
                ' on this path.
                log("WriteProgramPageName", False)
                Return False
            End Try

            ' True means every differing entry was acknowledged, or no entry differed.
            Return True
        End Function

        ''' <summary>
        ''' Get User Authentication from registered device.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAuthCapability() As Boolean
            ' This request carries no AuthKey, unlike the other reads in this file.
            Dim Request = "<AppReqGetAuthCapability />"
            Dim RetryCount = 0
            Dim RetryInterval = 0
            Dim Response As String
            Try
                myLogger.XmlLog("GetAuthCapability_In", Request)
                ' Execute Get via OpenAPI
                Response = m_Req.Request("AppReqGetAuthCapability", RetryCount, RetryInterval, Request)
                myLogger.XmlLog("GetAuthCapability_Out", Response)

                m_Response = Response
                ' Result Analysis
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' An Ack is not enough: if parsing into the B02 AuthCapability fails, the
                    ' method returns False without recording a fault.
                    If CMessageUtility.SetAuthCapability(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthCapability) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are swallowed and only show up as False, with m_Fault left as it was.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Check the AbbrConfiguration message
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrConfiguration() As Boolean
            ' Only the AuthKey is sent; the reply is parsed into the whole B02 Address object.
            Dim Request = String.Format("<AppReqGetAbbrConfiguration>" _
                                    + "<OperatorInfo>" _
                                    + "<AuthKey>{0}</AuthKey>" _
                                    + "</OperatorInfo>" _
                                    + "</AppReqGetAbbrConfiguration>", m_AuthKey)
            Dim RetryCount = 0
            Dim RetryInterval = 0
            Dim Response As String
            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", Request)
                ' Execute Get via OpenAPI
                Response = m_Req.Request("AppReqGetAbbrConfiguration", RetryCount, RetryInterval, Request)
                myLogger.XmlLog("GetAbbrConfiguration_Out", Response)

                m_Response = Response
                ' Result Analysis
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' This is the same parser GetProgramKeyConfiguration uses, so both calls fill
                    ' parts of one DeviceDataB02.Address instance.
                    Dim ret As Boolean = CMessageUtility.SetAddressConfiguration(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address)
                    If ret = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)

                    ' GetOpenApiError runs after m_Fault is set, so it sees this reply's fault.
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions are reported as False with no fault recorded.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' check the Abbr is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportAbbr() As Boolean
            Try
                ' Support is the configuration's Support value run through Convert.ToBoolean. Any
                ' exception, such as a null object on the path or text that cannot be converted,
                ' counts as not supported.
                Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' check the Photo Data is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportPhotoData() As Boolean
            ' A missing support list means no optional API is assumed.
            If Me.m_SupportApiList Is Nothing Then
                Return False
            End If
            ' Photo support is judged by whether the Set API is listed, and GetAbbrPhoto uses this
            ' same check before reading photos.
            Return Me.m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        ''' <summary>
        ''' check the S/MIME is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportGetSmime() As Boolean

            If Me.m_SupportApiList Is Nothing Then
                Return False
            End If

            ' Support is decided only by this API name being in the device's support list.
            Return Me.m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        ''' <summary>
        ''' check the S/MIME for 'AppReqGetAbbr' is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportGetSmimeForProramKey() As Boolean

            ' Program key S/MIME needs the plain Get S/MIME API first and then a minimum OAP
            ' version.
            If Not isSupportGetSmime() Then
                Return False
            End If

            '3.02 over : True
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                ' The version is scored as Major*100+Minor, so 3.2 gives 302 and passes, while 3.1
                ' (301) and 2.9 (209) fail.
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' check the S/MIME is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportSetSmime() As Boolean

            If Me.m_SupportApiList Is Nothing Then
                Return False
            End If

            Return Me.m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        ''' <summary>
        ''' check the S/MIME for 'AppReqGetAbbr' is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportSetSmimeForProramKey() As Boolean

            ' This mirrors the Get check: the Set S/MIME API must be listed and the version score
            ' must be at least 302.
            If Not isSupportSetSmime() Then
                Return False
            End If

            '3.02 over : True
            If (m_OapVersion.Major * 100 + m_OapVersion.Minor) >= 302 Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' check the AppReqDeleteSMime is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportDeleteSmime() As Boolean

            If Me.m_SupportApiList Is Nothing Then
                Return False
            End If

            ' A missing support list reports False; otherwise only the presence of this API name
            ' decides.
            Return Me.m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        ''' <summary>
        ''' check the Box is installed
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportBox() As Boolean
            ' There is no null guard here, so an exception from a missing B02 object reaches the
            ' caller.
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        ''' <summary>
        ''' check the Send Internet Fax is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportInternetFax() As Boolean
            ' The value comes straight from the B02 device's support function flags.
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' check the 'ReferLicence' is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function IsSupportReferLicence() As Boolean
            '3.0以降かどうか
            If Me.m_OapVersion.Major >= 3 Then
                ' Only the major version is checked, so any 3.x or later passes and every 2.x
                ' fails.
                Return True
            End If

            Return False
        End Function

        ''' <summary>
        ''' check the receiving abbrs send method is that functions existed
        ''' </summary>
        ''' <param name="abbr">receiving abbr data</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean
            ' Email, Ftp and Smb are always accepted. The fax variants each need their own
            ' capability flag, and all three Box modes need an installed HDD.
            Select Case abbr.SendConfiguration.AddressInfo.SendMode
                Case "Email" 'メール送信をサポートしている
                    Return True

                Case "Ftp"   'FTP送信をサポートしている
                    Return True

                Case "Smb" 'ABBR Smb送信をサポートしている
                    Return True

                Case "Fax"  'ファクス送信をサポートしている
                    ' When a capability check fails, the Case ends without returning, and control
                    ' falls through to the final Return False.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax() = True Then
                        Return True
                    End If

                Case "Ifax" 'IFax送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax() = True Then
                        Return True
                    End If

                Case "SipFax" 'Sip送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter() = True Then
                        Return True
                    End If

                Case "IPAddressFax" 'IPAddressFax送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax() = True Then
                        Return True
                    End If

                Case "Box" 'ボックス送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If

                Case "BoxBody" 'スキャンボックス送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If

                Case "BoxFiery" 'Fiery転送送信をサポートしている
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled = True Then
                        Return True
                    End If

                ' An unrecognised send mode is treated as unsupported.
                Case Else
            End Select

            Return False
        End Function


        ''' <summary>
        ''' check the group abbr is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportGroupAbbr() As Boolean
            ' Unlike isSupportAbbr, there is no Try here, so a missing configuration object or
            ' unparseable text raises to the caller.
            Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        ''' <summary>
        ''' check the program key is suppoted
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isSupportProgramKey() As Boolean
            ' This is decided the same way as the group check, and an exception is not caught here
            ' either.
            Return Convert.ToBoolean(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' check mac address of IPFax is adminstor's email address 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isMactAddress() As Boolean
            ' The result is True when any external certificate's subject email equals the admin
            ' address under String.Equals, which compares case-sensitively. An empty certificate
            ' list gives False.
            Dim bMactAddress As Boolean = False

            For i = 0 To m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList.Count - 1
                If m_targetDevice.AdminDeviceInfo.ExternalCertificateInfoList(i).SubjectEmailAddress.Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin.Address) Then
                    bMactAddress = True
                    ' The loop stops at the first match, since one match settles the answer.
                    Exit For
                End If
            Next
            Return bMactAddress
        End Function

        ''' <summary>
        ''' Get ProgramKey Configuration via OpenAPI.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramKeyConfiguration() As Boolean
            ' The request carries only the AuthKey. The reply goes through the same
            ' SetAddressConfiguration call as the Abbr configuration.
            Dim Request = String.Format("<AppReqGetProgramKeyConfiguration>" _
                                    + "<OperatorInfo>" _
                                    + "<AuthKey>{0}</AuthKey>" _
                                    + "</OperatorInfo>" _
                                    + "</AppReqGetProgramKeyConfiguration>", m_AuthKey)
            Dim RetryCount = 0
            Dim RetryInterval = 0
            Dim Response As String
            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", Request)
                ' Execute Get via OpenAPI
                Response = m_Req.Request("AppReqGetProgramKeyConfiguration", RetryCount, RetryInterval, Request)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", Response)

                m_Response = Response
                ' Result Analysis
                If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                    ' A parse failure after an Ack returns False without recording a fault.
                    Dim ret As Boolean = CMessageUtility.SetAddressConfiguration(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address)
                    If ret = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '現在OpenAPIでGetabbrだけは、「Type」セレクタ処理をサポートしていないので、
        '暫定対応の位置づけ
        ''' <summary>
        ''' Get Abbr via OpenAPI.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbr() As Boolean
            ' If the device does not support Abbr, nothing is read, and this counts as success so
            ' callers can continue.
            If Me.isSupportAbbr = False Then
                Return True
            End If

            Dim Request As String
            Dim Response As String

            ' The list is requested with search key "None", WellUse false and pages of 100
            ' entries. Its retry interval of 1000 differs from the zero used by the single-shot
            ' calls.
            Const listCondition As String = "None"              'ABBR情報リスト抽出条件
            Const wellUse As String = "false"
            Dim RetryCount As Integer = 0
            Dim RetryInterval As Integer = 1000
            Dim GetDataCount As Integer = 100                   '取得単位

            '取得範囲
            Dim StartOffset As Integer
            Dim OffsetLength As Integer

            Dim rResult As Integer = 0

            Try
                ' ABBR情報を新しい値に設定する
                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection

                'サイズは、タッチパネルの仕様　＊１つのABBR番号ごとにアクセサリ情報取得結果をSetAbbrで組み込み
                For Count As Integer = 1 To Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    ' One default placeholder is added for each number from 1 to MaxValue, for
                    ' example 2000 entries when MaxValue is "2000". If MaxValue is not numeric,
                    ' Integer.Parse throws and the method returns False.
                    Dim dummyAbbr As New CAbbr()
                    ' 初期化
                    dummyAbbr.SetDefault(True)
                    ' The placeholder number is a string, matching how the other code in this file
                    ' uses AbbrNo.
                    dummyAbbr.AbbrNo = Count.ToString()
                    ' Add default Abbr
                    Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(dummyAbbr.Copy())
                Next

                ' At most 20 pages are requested. At 100 entries per page, that covers numbers 1
                ' to 2000 whatever MaxValue says.
                For DataCount As Integer = 1 To 20
                    ' The start offset is 1-based: page 1 starts at 1 and page 3 at 201, each
                    ' asking for 100 entries.
                    StartOffset = ((DataCount - 1) * GetDataCount) + 1
                    OffsetLength = GetDataCount

                    'GetAbbr
                    'AppReqGetAbbr リクエスト電文生成
                    Request = String.Format("<AppReqGetAbbr>" _
                            + "<OperatorInfo>" _
                            + "<AuthKey>{0}</AuthKey>" _
                            + "</OperatorInfo>" _
                            + "<AbbrListCondition>" _
                            + "<SearchKey>{1}</SearchKey>" _
                            + "<WellUse>{2}</WellUse>" _
                            + "<ObtainCondition>" _
                            + "<Type>OffsetList</Type>" _
                            + "<OffsetRange>" _
                            + "<Start>{3}</Start>" _
                            + "<Length>{4}</Length>" _
                            + "</OffsetRange>" _
                            + "</ObtainCondition>" _
                            + "<BackUp>true</BackUp>" _
                            + "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" _
                            + "</AbbrListCondition>" _
                            + "</AppReqGetAbbr>", _
                            m_AuthKey, _
                            listCondition, _
                            wellUse, _
                            StartOffset, _
                            OffsetLength _
                            )

                    myLogger.XmlLog("GetAbbr_In", Request)
                    ' Execute Get via OpenAPI
                    Response = m_Req.Request("AppReqGetAbbr", RetryCount, RetryInterval, Request)
                    myLogger.XmlLog("GetAbbr_Out", Response)
                    m_Response = Response
                    ' Result Analysis
                    If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                        'Messageから抜き出した値を各オブジェクト編集する
                        rResult = CMessageUtility.SetAbbrList(Response, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' A page whose SetAbbrList result is below 100 is taken as the last page,
                        ' so paging stops there. Full pages keep going up to the 20-page limit.
                        If rResult < GetDataCount Then
                            Exit For
                        End If
                    Else
                        ' A fault on any page fails the whole read, and pages already merged stay
                        ' in the collection.
                        m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' Box names are merged only when the B02 user box list exists. Without it the Abbr
                ' entries keep whatever box fields they already have.
                If Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    'boxname parameter setting for abbr,programkey
                    CMessageUtility.SetBoxNameToAbbr(Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection, Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True
            Catch ex As Exception
                ' Any exception, including one from parsing MaxValue, returns False with no fault
                ' recorded.
                Return False
            End Try
        End Function

        '現在OpenAPIでGetabbrだけは、「Type」セレクタ処理をサポートしていないので、
        '暫定対応の位置づけ
        ''' <summary>
        ''' Get Abbr Smime via OpenAPI.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrSmime() As Boolean
            ' S/MIME is read only when both Abbr and Get S/MIME are supported; otherwise the step
            ' counts as success.
            If Me.isSupportAbbr = False Then
                Return True
            End If

            'ABBRのSMIMEをサポートしていない場合は、処理終了
            If Me.isSupportGetSmime = False Then
                Return True
            End If

            Const RetryCount As Integer = 0
            Const RetryInterval As Integer = 1000
            Const isCompleted As Boolean = False

            Dim Request As String
            Dim Response As String

            Dim AttachmentFile As String = ""
            Dim setAbbr As CAbbr

            Try
                ' This walks every entry in the collection that GetAbbr built. If the collection
                ' is null, the outer Catch returns False.
                For count As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    setAbbr = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(count)

                    'S/Mime があるLDAPを実機からの情報がある場合だけでChecking処理
                    If Not setAbbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        ' Entries without S/MIME are skipped, so only those flagged by the list
                        ' read cost a request.
                        Continue For
                    End If

                    Try

                        '添付ファイルのパスを作成
                        AttachmentFile = Me.m_DataFolder & String.Format("\abbrsmimetemp_{0}_{1}.bin", setAbbr.AbbrNo, m_rnd.Next)

                        ' The temp file name joins the entry number and m_rnd.Next, for example
                        ' abbrsmimetemp_12_ followed by the random number under m_DataFolder. Any
                        ' file already at that path is removed first.
                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If

                        'GetSmime
                        'AppReqGetSMime リクエスト電文生成
                        Request = String.Format("<AppReqGetSMime>" _
                                        + "<OperatorInfo>" _
                                        + "<AuthKey>{0}</AuthKey>" _
                                        + "</OperatorInfo>" _
                                        + "<AddressType>{1}</AddressType>" _
                                        + "<AddressNo>{2}</AddressNo>" _
                                        + "</AppReqGetSMime>", _
                                        m_AuthKey, _
                                        "Abbr", _
                                        setAbbr.AbbrNo _
                                        )
                        ' The request names the address type "Abbr" and the entry number, and the
                        ' attachment path tells the call where to put the received file.
                        myLogger.XmlLog("GetAbbrSmime_In", Request)
                        ' Execute Get via OpenAPI
                        Response = m_Req.Request("AppReqGetSMime", RetryCount, RetryInterval, Request, AttachmentFile, isCompleted)
                        myLogger.XmlLog("GetAbbrSmime_Out", Response)
                        m_Response = Response
                        ' The attachment path is logged so that the file used for each entry can
                        ' be traced.
                        Me.myLogger.log(AttachmentFile, "GetAbbrSmime_AttachmentFile", "")

                        ' Result Analysis
                        If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                            ' The reply and the attachment file are parsed into this entry in
                            ' place.
                            CMessageUtility.SetAbbrSmime(Response, m_MessageNamespace, AttachmentFile, setAbbr)
                        Else
                            ' A non-Ack reply stops the whole loop with False. The Finally block
                            ' still deletes this entry's temp file before the method returns.
                            log("Get_SMIME", False)
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            Return False
                        End If

                    Catch ex As Exception
                        ' An exception for one entry is dropped and the loop moves on, so
                        ' per-entry errors never make the method return False.
                        Continue For
                    Finally
                        ' The temp file is deleted on every path out of the inner Try, including
                        ' success, Continue and Return.
                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If
                    End Try
                Next

                ' Success is logged once, after all entries, and also when every entry was
                ' skipped.
                log("Get_SMIME", True)
                ' Remove working variable
                setAbbr = Nothing

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Get Abbr Photo Data via OpenAPI.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetAbbrPhoto() As Boolean
            ' Photos are read only when both Abbr and photo support hold; otherwise the step
            ' counts as success.
            If Me.isSupportAbbr = False Then
                Return True
            End If

            'ABBRのPhoto Dataをサポートしていない場合は、処理終了
            If Me.isSupportPhotoData = False Then
                Return True
            End If

            Const RetryCount As Integer = 0
            Const RetryInterval As Integer = 1000
            Const isCompleted As Boolean = False

            Dim Request As String
            Dim Response As String

            Dim AttachmentFile As String = ""
            Dim setAbbr As CAbbr

            Try
                ' This is the same walk as the S/MIME read, but it selects entries whose photo
                ' flag is set.
                For count As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    setAbbr = Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(count)

                    'Photoあるの場合だけチェックする
                    If Not setAbbr.SendConfiguration.AddressInfo.IsPhotoExist() Then
                        Continue For
                    End If

                    Try

                        '添付ファイルのパスを作成
                        AttachmentFile = Me.m_DataFolder & String.Format("\abbrphototemp_{0}_{1}.bin", setAbbr.AbbrNo, m_rnd.Next)

                        ' The photo temp name uses the abbrphototemp_ prefix plus the entry number
                        ' and a random number, and any file already there is removed first.
                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If

                        'GetPhoto
                        'AppReqGetPhotoData リクエスト電文生成
                        '3.0からKindのparameterがRequireになった
                        Request = String.Format("<AppReqGetPhotoData>" _
                                        + "<OperatorInfo>" _
                                        + "<AuthKey>{0}</AuthKey>" _
                                        + "</OperatorInfo>" _
                                        + "<AddressKind>Public</AddressKind>" _
                                        + "<AddressNo>{1}</AddressNo>" _
                                        + "</AppReqGetPhotoData>", _
                                        m_AuthKey, _
                                        setAbbr.AbbrNo _
                                        )
                        ' The request always uses AddressKind Public and identifies the entry by
                        ' its Abbr number.
                        myLogger.XmlLog("GetAbbrPhoto_In", Request)
                        ' Execute Get via OpenAPI
                        Response = m_Req.Request("AppReqGetPhotoData", RetryCount, RetryInterval, Request, AttachmentFile, isCompleted)
                        myLogger.XmlLog("GetAbbrPhoto_Out", Response)
                        m_Response = Response
                        Me.myLogger.log(AttachmentFile, "GetAbbrPhoto_AttachmentFile", "")
                        ' Result Analysis
                        If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                            ' Success is logged before SetAbbrPhoto runs, so if parsing then
                            ' throws, the entry is skipped although it was already logged as
                            ' successful.
                            log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                            CMessageUtility.SetAbbrPhoto(Response, m_MessageNamespace, AttachmentFile, setAbbr)
                        Else
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            ' A non-Ack ends the method with False, and the Finally block below
                            ' still removes the temp file.
                            Return False
                        End If

                    Catch ex As Exception
                        ' A per-entry exception is swallowed and the next entry is tried.
                        Continue For
                    Finally
                        ' The temp file is deleted whether the entry succeeded, was skipped or
                        ' ended the method.
                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If
                    End Try
                Next

                ' Remove working variable
                setAbbr = Nothing

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads S/MIME data for each program key that has it. The same Abbr support flag gates
        ''' this, and it also needs Get S/MIME plus an OAP version score of at least 302. Each entry
        ''' goes through its own temp file, which is always deleted. Any non-Ack returns False,
        ''' while a per-entry exception only skips that entry.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean
            If Me.isSupportAbbr = False Then
                Return True
            End If

            'ABBRのSMIMEをサポートしていない場合は、処理終了
            If Me.isSupportGetSmimeForProramKey = False Then
                Return True
            End If

            Const RetryCount As Integer = 0
            Const RetryInterval As Integer = 1000
            Const isCompleted As Boolean = False

            Dim Request As String
            Dim Response As String

            Dim AttachmentFile As String = ""
            Dim setAbbr As CProgramKey

            Try
                ' This iterates the program key collection as it is already held in DeviceDataB02;
                ' the loop variable holds a CProgramKey despite its name.
                For count As Integer = 0 To Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    setAbbr = Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(count)

                    'S/Mime があるLDAPを実機からの情報がある場合だけでChecking処理
                    If Not setAbbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Continue For
                    End If

                    Try

                        '添付ファイルのパスを作成
                        AttachmentFile = Me.m_DataFolder & String.Format("\progsmimetemp_{0}_{1}.bin", setAbbr.KeyNo, m_rnd.Next)

                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If

                        'GetSmime
                        'AppReqGetSMime リクエスト電文生成
                        Request = String.Format("<AppReqGetSMime>" _
                                        + "<OperatorInfo>" _
                                        + "<AuthKey>{0}</AuthKey>" _
                                        + "</OperatorInfo>" _
                                        + "<AddressType>{1}</AddressType>" _
                                        + "<AddressNo>{2}</AddressNo>" _
                                        + "</AppReqGetSMime>", _
                                        m_AuthKey, _
                                        "ProgramKey", _
                                        setAbbr.KeyNo _
                                        )
                        ' The request uses address type "ProgramKey" and KeyNo, where the Abbr
                        ' read uses "Abbr" and AbbrNo.
                        myLogger.XmlLog("GetProgramKeySmime_In", Request)
                        ' Execute Get via OpenAPI
                        Response = m_Req.Request("AppReqGetSMime", RetryCount, RetryInterval, Request, AttachmentFile, isCompleted)
                        myLogger.XmlLog("GetProgramKeySmime_Out", Response)
                        m_Response = Response
                        Me.myLogger.log(AttachmentFile, "GetProgramKeySmime_AttachmentFile", "")

                        ' Result Analysis
                        If CMessageUtility.IsAck(Response, m_MessageNamespace) = True Then
                            ' Both the success and failure logs carry the key number, so each
                            ' key's outcome appears on its own line.
                            log("GetProgramKeySmime", True, setAbbr.KeyNo)
                            CMessageUtility.SetProgramKeySmime(Response, m_MessageNamespace, AttachmentFile, setAbbr)
                        Else
                            log("GetProgramKeySmime", False, setAbbr.KeyNo)
                            m_Fault = CMessageUtility.GetFault(Response, m_MessageNamespace)
                            GetOpenApiError()
                            ' The Finally block deletes this key's temp file before the False
                            ' result leaves the method.
                            Return False
                        End If

                    Catch ex As Exception
                        ' An exception for one key is skipped; only a non-Ack reply fails the
                        ' whole read.
                        Continue For
                    Finally
                        If System.IO.File.Exists(AttachmentFile) = True Then
                            System.IO.File.Delete(AttachmentFile)
                        End If
                    End Try
                Next

                ' Remove working variable
                setAbbr = Nothing

                ' True also covers an empty collection and the case where no key has S/MIME.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

    End Class
End Namespace

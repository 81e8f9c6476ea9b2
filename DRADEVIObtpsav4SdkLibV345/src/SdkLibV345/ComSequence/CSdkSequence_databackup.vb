' Builds XML request messages for a device's setting interface, sends each one through
' m_Req.Request, and then either copies an acknowledged reply into the target device's data
' objects or records the fault the device returned. Reader methods parse replies into
' m_targetDevice.DeviceDataB02. Writer methods take their values from m_targetDevice.DeviceData,
' and for the Tsi and program page name lists they send only entries that differ from the
' DeviceDataB02 copy, so those lists must already hold the device's values. Every exchange logs
' its request and reply and overwrites m_Response; on a fault it fills m_Fault and calls
' GetOpenApiError. Write requests carry m_LockKey as well as m_AuthKey. The support checks at the
' end decide from m_SupportApiList, m_OapVersion and capability data already read into
' DeviceDataB02.
Imports System.Xml

Imports DRADEVIO.bt.psa.v4.DataObjectV345
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV345.Device.Address
Imports DRADEVIO.bt.psa.v4.SdkLibV345.ComSequence



Namespace SdkLibV345.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Member"

        '----------------------------------------------------------------------
        '   以下のメンバーは最上位シーケンス側から設定する
        '----------------------------------------------------------------------

        '----------------------------------------------------------------------

#End Region

        '############################################################################
        '############################################################################
        '############################################################################
        '   Backup
        '############################################################################
        '############################################################################
        '############################################################################

        '############################################################################
        '   GetDeviceInfoDetail_WebDav() Execute                                  ####
        '   上位より呼ばれる
        '############################################################################
        ''' <summary>
        ''' WebDav設定を取得する
        ''' </summary>
        ''' <returns>取得した状態をboolで返す</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            ' Set up the request message of AppReqGetDeviceInfoDetail
            Dim request As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                  "<RequestItem>WebDav</RequestItem>" & _
                                                   "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                   "</OperatorInfo>" & _
                                                   "</AppReqGetDeviceInfoDetail>", _
                                                  m_AuthKey)
            ' Both values go unchanged to m_Req.Request. Every exchange in this file passes 0 for
            ' both, and what that means is decided inside Request, not here.
            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim response As String

            ' An exception anywhere in the exchange, such as a failed send or a reply that cannot
            ' be parsed, is swallowed and becomes False. The result alone therefore does not tell
            ' it apart from a device fault.
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", request)
                ' Send message of AppReqGetDeviceInfoDetail and get the response  
                response = m_Req.Request("AppReqGetDeviceInfoDetail", timeout, retry, request)

                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", response)
                ' m_Response holds only the latest reply of any method in this class. A caller
                ' that needs this reply must read it before the next request is sent.
                m_Response = response

                ' On ack, the WebDav enable flag is parsed into the NetworkSetting under
                ' DeviceDataB02. Nothing after that call can turn the result into False unless the
                ' call throws.
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    'Get Device Info 
                    Utility.CMessageUtility.SetWebDavSettingEnable(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' Get error information by parsing the response of AppReqGetDeviceInfoDetail
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' m_Fault is assigned before GetOpenApiError is called, and the call takes no
                    ' arguments. This GetFault-then-GetOpenApiError order repeats in every
                    ' exchange in this file, so keep it when editing a fault path.
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '############################################################################
        '   GetAdminPermanentSetting() Execute                                    ####
        '   上位より呼ばれる
        '############################################################################
        ''' <summary>
        ''' 管理者の恒久設定を取得する
        ''' </summary>
        ''' <returns>取得した状態をboolで返す</returns>
        ''' <remarks></remarks>
        Public Function GetAdminPermanentSetting() As Boolean
            ' Set up the request message of AppReqGetDevicePermanentSetting
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                      "<OperatorInfo>" & _
                                                      "<AuthKey>{0}</AuthKey>" & _
                                                      "</OperatorInfo>" & _
                                                      "<RequestItem>Admin</RequestItem>" & _
                                                      "</AppReqGetDevicePermanentSetting>", _
                                                     m_AuthKey)

            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim response As String

            ' Unlike the WebDav read, this read reports its outcome through log and, on a device
            ' fault, also sets LastError.
            Try
                myLogger.XmlLog("GetAdminPermanentSetting_In", request)
                ' Send message of AppReqGetDevicePermanentSetting and get the response  
                response = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retry, request)
                '以前に取得したResponseも情報によっては必要なため、メンバーに保持する
                myLogger.XmlLog("GetAdminPermanentSetting_Out", response)
                m_Response = response

                ' Check whether the response of AppReqGetDevicePermanentSetting is ack or not
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' Set value of Admin to the target device by parsing the response of AppReqGetDevicePermanentSetting
                    If False = Utility.CMessageUtility.SetAdminPermanentSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        ' An ack whose content cannot be applied to PermanentSetting.Admin returns
                        ' False without calling log or touching m_Fault. m_Fault may therefore
                        ' still hold a fault from an earlier exchange.
                        Return False
                    End If

                    log("GetAdminPermanentSetting", True)

                Else
                    ' Get error information by parsing the response of AppReqGetDevicePermanentSetting
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAdminPermanentSetting", False)
                    ' LastError becomes GETCONFIG only on this device-fault path. The
                    ' parse-failure and exception paths return False and leave LastError as it
                    ' was.
                    LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetAdminPermanentSetting", False)
                Return False
            End Try
        End Function


        '############################################################################
        '   GetDevicePermanentSetting_Security() Execute                          ####
        '   上位より呼ばれる
        '############################################################################
        ''' <summary>
        ''' セキュリティ設定を取得する
        ''' </summary>
        ''' <returns>取得した状態をboolで返す</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            ' Set up the request message of AppReqGetDevicePermanentSetting
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "<RequestItem>Security</RequestItem>" & _
                                                  "</AppReqGetDevicePermanentSetting>", _
                                                 m_AuthKey)

            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", request)
                ' Send message of AppReqGetDevicePermanentSetting and get the response  
                response = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retry, request)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", response)

                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The parsed security values land in PermanentSetting.Security under
                    ' DeviceDataB02. Any result other than True from the parse becomes False here,
                    ' with no fault recorded and nothing logged.
                    If True <> Utility.CMessageUtility.SetSecuritySetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        Return False
                    End If
                Else
                    ' Get error information by parsing the response of AppReqGetDevicePermanentSetting
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '############################################################################
        '   GetDevicePermanentSetting_ReferLicence() Execute                      ####
        '   上位より呼ばれる
        '############################################################################
        ''' <summary>
        ''' 参照マシンライセンスオプションの設定を取得する
        ''' </summary>
        ''' <returns>取得した状態をboolで返す</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean

            ' Below major version 3 the read is skipped and reported as success. Callers can run
            ' it on every device without checking support first, and the ReferLicenceSetting under
            ' DeviceDataB02 keeps whatever it held.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            ' Set up the request message of AppReqGetDevicePermanentSetting
            Dim request As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                 "<OperatorInfo>" & _
                                                 "<AuthKey>{0}</AuthKey>" & _
                                                 "</OperatorInfo>" & _
                                                 "<RequestItem>ReferLicence</RequestItem>" & _
                                                 "</AppReqGetDevicePermanentSetting>", _
                                                m_AuthKey)
            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim response As String
            Dim ret As Integer

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", request)
                ' Send message of AppReqGetDevicePermanentSetting and get the response  
                response = m_Req.Request("AppReqGetDevicePermanentSetting", timeout, retry, request)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", response)

                m_Response = response
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then

                    ' 初期化する
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    ' A new empty CReferLicenceSetting replaces the old one before parsing, so
                    ' nothing from an earlier read is mixed into this one. Code still holding the
                    ' previous reference keeps the old values.
                    m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting()

                    ret = Utility.CMessageUtility.SetReferLicenceSetting(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' This inner Try covers only fault extraction. If GetFault or GetOpenApiError
                    ' throws, LastError becomes GET_REFERLICENCESETTING and execution still goes
                    ' on to Return True.
                    Try
                        ' Get error information by parsing the response of AppReqGetDevicePermanentSetting
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception
                        Me.LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try

                End If

                ' Both the ack path and the fault path reach this line, so True here means only
                ' that the exchange completed. A device fault shows up in m_Fault or LastError,
                ' not in the result.
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 読取装置への設定書込（参照マシンライセンスオプション） 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean

            ' Same major-version gate as the read: below version 3 nothing is sent and True is
            ' returned.
            If IsSupportReferLicence() = False Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            ' Writers read DeviceData, the values to apply, not the DeviceDataB02 copy read from
            ' the device. A missing setting, a missing group list or an empty group list each
            ' count as nothing to write and return True without contacting the device. The checks
            ' must stay in this order, because each one dereferences what the previous one
            ' confirmed is not Nothing.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return True
            End If
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return True
            End If

            Try
                Dim message As String
                ' The whole ReferLicence setting is serialised into one XML fragment. It is
                ' inserted as it stands into placeholder {2} of the request, so
                ' GetReferLicenceSettingMessage has to return complete elements.
                message = Utility.CMessageUtility.GetReferLicenceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, _
                                                                      m_MessageNamespace)
                ' Set requests in this file carry m_LockKey alongside m_AuthKey, and get requests
                ' do not. m_LockKey therefore needs to be in place before any writer runs.
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                 "<OperatorInfo>" & _
                                                 "<AuthKey>{0}</AuthKey>" & _
                                                 "</OperatorInfo>" & _
                                                 "<LockKey>{1}</LockKey>" & _
                                                 "<RequestItem>ReferLicence</RequestItem>" & _
                                                 "{2}" & _
                                                 "</AppReqSetDevicePermanentSetting>", _
                                                m_AuthKey, m_LockKey, message)

                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", request)
                ' The setting goes to the device in a single request. On ack nothing from the
                ' reply is parsed back into device data; only the outcome is logged.
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                        timeout, retry, request)

                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response _
                                                , m_MessageNamespace) = True Then

                    log("WriteReferLicenceSetting", True)

                Else
                    'if response is fault
                    m_Fault = Utility.CMessageUtility.GetFault(response _
                                                               , m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteReferLicenceSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteReferLicenceSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 読取装置への設定書込
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            ' Only a missing WeeklyTimer skips the write. Otherwise the whole timer is sent every
            ' time, with no comparison against DeviceDataB02, so an unchanged timer is written
            ' again.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return True
            End If
            Try
                Dim message As String = Utility.CMessageUtility.GetPermanentSettingWeeklyTimerMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, _
                                                                       m_MessageNamespace)
                Dim request As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                        "<RequestItem>WeeklyTimer</RequestItem>" & _
                                                        "<OperatorInfo>" & _
                                                        "<AuthKey>{0}</AuthKey>" & _
                                                        "</OperatorInfo>" & _
                                                        "<LockKey>{1}</LockKey>" & _
                                                        "{2}" & _
                                                        "</AppReqSetDevicePermanentSetting>", _
                                                        m_AuthKey, m_LockKey, message)

                myLogger.XmlLog("WriteWeeklyTimerSetting_In", request)
                Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                        timeout, retry, request)

                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response _
                                                , m_MessageNamespace) = True Then
                    log("WriteWeeklyTimerSetting", True)
                Else
                    'if response is fault
                    m_Fault = Utility.CMessageUtility.GetFault(response _
                                                               , m_MessageNamespace)
                    GetOpenApiError()
                    log("WriteWeeklyTimerSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("WriteWeeklyTimerSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 読取装置への設定書込（タイムベース判定設定） 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteTsiSetting() As Boolean

            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            ' Only a missing Tsi object counts as nothing to write. A Tsi whose TsiList is Nothing
            ' fails on Count inside the Try and returns False.
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Try
                ' Entries are paired by position: item i of DeviceData's list is compared with
                ' item i of DeviceDataB02's list using Equals, and each differing item is sent in
                ' its own request. For example, with three items where only the second differs,
                ' exactly one request is sent. If the DeviceDataB02 list is shorter or Nothing,
                ' the lookup throws and the method returns False, possibly after earlier items
                ' were already written.
                For index As Integer = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    If False = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(index).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(index)) Then
                        Dim message As String
                        message = Utility.CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(index), _
                                                                              m_MessageNamespace)
                        Dim request As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                              "<RequestItem>Tsi</RequestItem>" & _
                                                              "<OperatorInfo>" & _
                                                              "<AuthKey>{0}</AuthKey>" & _
                                                              "</OperatorInfo>" & _
                                                              "<LockKey>{1}</LockKey>" & _
                                                              "{2}" & _
                                                              "</AppReqSetDevicePermanentSetting>", _
                                                              m_AuthKey, m_LockKey, message)

                        myLogger.XmlLog("WriteTsiSetting_In", request)
                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", _
                                                                timeout, retry, request)

                        myLogger.XmlLog("WriteTsiSetting_Out", response)
                        ' Inside the loop m_Response is overwritten per item, so afterwards it
                        ' holds the reply for the last item sent.
                        m_Response = response

                        If Utility.CMessageUtility.IsAck(response _
                                                        , m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            'if response is fault
                            m_Fault = Utility.CMessageUtility.GetFault(response _
                                                                       , m_MessageNamespace)
                            GetOpenApiError()
                            log("WriteTsiSetting", False)
                            ' A fault stops the loop at once. Items already acknowledged stay
                            ' written on the device and later items are not attempted, so the
                            ' device can end up partly updated.
                            Return False
                        End If
                    End If

                Next

                ' Reached when every differing item was acknowledged, or when none differed and no
                ' request was sent at all.
                Return True
            Catch ex As Exception
                log("WriteTsiSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        '''実行日カレンダー設定
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteWorkingDaySetting() As Boolean

            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim message As String
            Dim request As String
            Dim response As String
            Dim year As Integer
            Dim month As Integer
            Dim startMonth As Integer
            Dim startYear As Integer
            Dim endMonth As Integer
            Dim endYear As Integer

            ' Every month from startMonth of startYear through endMonth of endYear is sent, one
            ' request per year-month pair. For example, 11 of one year to 2 of the next make 4
            ' requests. Unlike the other writers there is no Try here, so an exception from
            ' reading the list or sending a request reaches the caller instead of becoming False.
            startYear = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetStartYear
            startMonth = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetStartMonth
            endYear = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetEndYear
            endMonth = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetEndMonth
            For year = startYear To endYear
                ' Only the first and last years are narrowed: the first year starts at startMonth,
                ' the last ends at endMonth, and any year in between runs 1 to 12. When startYear
                ' equals endYear the range is startMonth to endMonth. If endYear is below
                ' startYear, or the months are reversed within a single year, no request is sent
                ' and the method returns True.
                For month = If(year = startYear, startMonth, 1) To If(year = endYear, endMonth, 12)
                    ' GetMonthlySetting picks the settings for one year and month, and
                    ' GetWorkingDaySettingListMessage turns them into the fragment inserted as
                    ' {4}. Year and Month are written into their own elements as plain integers.
                    message = Utility.CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(year, month), _
                                                                          m_MessageNamespace)
                    request = String.Format("<AppReqSetWorkingDaySetting>" & _
                                          "<OperatorInfo>" & _
                                          "<AuthKey>{0}</AuthKey>" & _
                                          "</OperatorInfo>" & _
                                          "<LockKey>{1}</LockKey>" & _
                                          "<Year>{2}</Year>" & _
                                          "<Month>{3}</Month>" & _
                                          "{4}" & _
                                          "</AppReqSetWorkingDaySetting>", _
                                          m_AuthKey, m_LockKey, year, month, message)

                    myLogger.XmlLog("WriteWorkingDaySetting_In", request)
                    response = m_Req.Request("AppReqSetWorkingDaySetting", _
                                                            timeout, retry, request)

                    myLogger.XmlLog("WriteWorkingDaySetting_Out", response)
                    ' After the loops, m_Response holds the reply for the last month sent.
                    m_Response = response

                    If Utility.CMessageUtility.IsAck(response _
                                                    , m_MessageNamespace) Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        'if response is fault
                        m_Fault = Utility.CMessageUtility.GetFault(response _
                                                                   , m_MessageNamespace)
                        GetOpenApiError()
                        log("WriteWorkingDaySetting", False)
                        ' A fault leaves both loops at once. Months already acknowledged stay
                        ' written and later months are not sent.
                        Return False
                    End If

                Next
            Next
            Return True
        End Function

        ''' <summary>
        ''' 読取装置への設定書込（プログラムページ名称設定） 
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteProgramPageName() As Boolean

            ' When the supported API list does not name AppReqSetProgramPageName, the write is
            ' skipped and reported as success.
            If m_SupportApiList.Contains("AppReqSetProgramPageName") = False Then
                Return True
            End If

            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Try
                For index As Integer = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1
                    ' As with Tsi, names are matched by position against DeviceDataB02's list, and
                    ' only changed entries are sent, one request each. A shorter or missing
                    ' DeviceDataB02 list throws here and ends in False.
                    If False = m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(index).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList(index)) Then

                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList(index)

                            ' Only Name passes through ToSafeHtml before insertion; AuthKey, Index
                            ' and LockKey are inserted as they stand. Index comes from the entry's
                            ' own Index property, not from the loop counter, so the two need not
                            ' agree.
                            Dim request As String = String.Format("<AppReqSetProgramPageName>" & _
                                                             "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                             "</OperatorInfo>" & _
                                                             "<Index>{1}</Index>" & _
                                                             "<Name>{2}</Name>" & _
                                                             "<LockKey>{3}</LockKey>" & _
                                                             "</AppReqSetProgramPageName>", _
                                                             m_AuthKey, .Index, Utility.CMessageUtility.ToSafeHtml(.Name), m_LockKey)

                            myLogger.XmlLog("WriteProgramPageName_In", request)
                            Dim response As String = m_Req.Request("AppReqSetProgramPageName", _
                                                                      timeout, retry, request)

                            myLogger.XmlLog("WriteProgramPageName_Out", response)
                            m_Response = response

                            If Utility.CMessageUtility.IsAck(response _
                                                            , m_MessageNamespace) = True Then

                                log("WriteProgramPageName", True)
                            Else
                                'if response is fault
                                m_Fault = Utility.CMessageUtility.GetFault(response _
                                                                           , m_MessageNamespace)
                                GetOpenApiError()
                                log("WriteProgramPageName", False)
                                ' Returning on the first fault leaves earlier names written and
                                ' later ones unsent.
                                Return False

                            End If

                        End With

                    End If

                Next

                Return True
            Catch ex As Exception
                log("WriteProgramPageName", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' 認証機能を取得する
        ''' </summary>
        ''' <returns>取得した状態を返す</returns>
        ''' <remarks></remarks>
        Public Function GetAuthCapability() As Boolean
            ' Set up the request message of AppReqGetAuthCapabilityは匿名でOK
            Dim request As String = "<AppReqGetAuthCapability />"
            ' With no AuthKey in the request, this read does not depend on m_AuthKey and can run
            ' before it is set.
            Dim timeout As Integer = 0
            Dim retry As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetAuthCapability_In", request)
                ' Send message of AppReqGetAuthCapability and get the response  
                response = m_Req.Request("AppReqGetAuthCapability", timeout, retry, request)

                myLogger.XmlLog("GetAuthCapability_Out", response)
                m_Response = response

                ' Check whether the response of AppReqGetAuthCapability is ack or not
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) = True Then

                    'Get AuthCapability
                    If True <> Utility.CMessageUtility.SetAuthCapability(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        ' The capability is parsed into
                        ' DeviceDataB02.Authentication.AuthCapability. A parse result other than
                        ' True ends in False with no fault recorded.
                        Return False
                    End If

                Else
                    ' Get error information by parsing the response of AppReqGetAuthCapability

                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False

                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        '############################################################################
        '   GetAbbrConfiguration() Execute                                        ####
        '   during  initial processing(inquiry function)                          ####
        '   電話帳短縮宛先を取得する                                            ####
        '############################################################################
        Public Function GetAbbrConfiguration() As Boolean

            Dim request As String = String.Format("<AppReqGetAbbrConfiguration>" & _
                                                  "<OperatorInfo>" & _
                                                  "<AuthKey>{0}</AuthKey>" & _
                                                  "</OperatorInfo>" & _
                                                  "</AppReqGetAbbrConfiguration>", m_AuthKey)

            Dim response As String
            Dim timeout As Integer = 0
            Dim retry As Integer = 0

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", request)
                response = m_Req.Request("AppReqGetAbbrConfiguration", timeout, retry, request)

                myLogger.XmlLog("GetAbbrConfiguration_Out", response)
                m_Response = response

                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) = True Then
                    'Get AddressAbbrConfiguration
                    If True <> Utility.CMessageUtility.SetAddressConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    ' Get error information by parsing the response of AppReqGetAbbrConfiguration
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#Region "Support"
        ''' <summary>
        ''' 短縮宛先をサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportAbbr() As Boolean

            Try
                ' Any failure here, including a missing Address or AbbrConfiguration or a value
                ' Convert.ToBoolean cannot read, is caught and reported as unsupported.
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 個人写真をサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportPhotoData() As Boolean
            ' A list that is Nothing means no supported APIs are known, so the feature is reported
            ' as unsupported instead of throwing. Support otherwise depends only on whether the
            ' list names AppReqSetPhotoData.
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function
        ''' <summary>
        ''' GetSmimeCertificateをサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function
        'GetSmimeCertificate
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If isSupportGetSmime() = False Then
                Return False
            End If
            ' Major and minor are combined as Major*100+Minor and compared with 302. Version 3.2
            ' gives 302 and passes, 3.1 gives 301 and fails, and 4.0 gives 400 and passes. The
            ' AppReqGetSMime entry, checked first, is also required.
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' SetSmimeCertificateをサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        'SetSmimeCertificate
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If isSupportSetSmime() = False Then
                Return False
            End If
            ' Same combined-version test as the get variant: both the AppReqSetSMime entry and a
            ' version value of at least 302 are needed.
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' DeleteSmimeCertificateをサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        '############################################################################
        '   isSupportBox() Execute                                                ####
        '   is HDD loading device options?                                        ####
        '   HDDを実装しているか? 個人ボックスの設定に必要となる                 ####
        '############################################################################
        ''' <summary>
        ''' HDDを実装している？
        ''' </summary>
        ''' <returns>実装ならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportBox() As Boolean
            ' There is no guard or Try here, so DeviceDetailInfo must already have been read into
            ' DeviceDataB02. A missing part raises an exception to the caller rather than
            ' returning False.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled

        End Function
        ''' <summary>
        ''' インターネットFAXをサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function isSupportInternetFax() As Boolean
            ' Same precondition as isSupportBox: the SupportFunction flags must already be present
            ' under DeviceDataB02.
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' 参照マシンライセンスオプションをサポートしているか？
        ''' </summary>
        ''' <returns>サポートならばTrue</returns>
        ''' <remarks></remarks>
        Protected Function IsSupportReferLicence() As Boolean

            ' Only the major version counts here, so 3.0 and above pass whatever the minor number.
            ' The S/MIME program-key checks, by contrast, need the combined value 302.
            If m_OapVersion.Major >= 3 Then
                Return True
            End If

            Return False
        End Function

        Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean

            ' Email, Ftp and Smb are always accepted. Each fax kind depends on its own
            ' SupportFunction flag, and the three Box kinds depend on an installed HDD, all read
            ' from DeviceDataB02. A mode whose flag is off leaves the Select without returning and
            ' falls through to the final Return False, the same answer an unknown mode gets from
            ' Case Else.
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
                    End If
                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    End If
                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    End If
                Case "IPAddressFax"

                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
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

            Return False

        End Function
        Protected Function isSupportGroupAbbr() As Boolean
            ' Unlike isSupportAbbr there is no Try here. A missing GroupAbbrConfiguration, or a
            ' Support value Convert.ToBoolean cannot convert, raises an exception to the caller
            ' instead of giving False.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function
        Protected Function isSupportProgramKey() As Boolean
            ' Same shape as isSupportGroupAbbr: the ProgramKeyConfiguration read into
            ' DeviceDataB02.Address must exist and hold a convertible Support value, or the
            ' exception reaches the caller.
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

#End Region

    End Class

End Namespace

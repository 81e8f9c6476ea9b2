' Pushes changed settings to a device and reads its address-book data back, one XML request at a
' time. The write methods compare the edited model (DeviceData) with the device snapshot
' (DeviceDataB02) entry by entry and send only the entries that differ. Before each send they
' raise NowExcutingStatus with an "n/total" progress string. Every exchange follows one pattern:
' build the request with m_AuthKey (plus m_LockKey for writes), log it, send it through
' m_Req.Request, log the response and keep it in m_Response. On a non-ack response the parsed
' fault goes into m_Fault, GetOpenApiError is called, and the method returns False. Read methods
' parse acknowledged responses into DeviceDataB02, and the isSupport helpers use DeviceDataB02,
' m_SupportApiList and m_OapVersion to decide whether a feature is attempted; GetAbbr needs
' AbbrConfiguration already loaded, and GetAbbrSmime walks the collection that GetAbbr builds.
Imports DRADEVIO.bt.psa.v4.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObject
Imports DRADEVIO.OpenAPISDK.BaseLayer.Logger
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO

Imports System.Drawing.Bitmap


Namespace SdkLibV41.ComSequence

    Partial Public MustInherit Class CSdkSequence

        ' XMLのネームスペース

        ' エラー発生時にエラー情報インスタンスを格納する ※エラーを解析する場合に参照してください
        ' 送受信データを保存するディレクトリ

        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

        ''' <summary>
        ''' Sends one AppReqSetDevicePermanentSetting request for each changed TSI entry, first from
        ''' TsiList and then from TsiConfiguration2.TsiList. It stops at the first non-ack and
        ''' returns False, and it returns True when Tsi is Nothing or no entry differs.
        ''' DeviceDataB02 is read at the same index i, so both models must hold lists of matching
        ''' length.
        ''' </summary>
        Public Function WriteTsiSetting() As Boolean
            ' The same two counters are passed to every request this method sends; their handling
            ' is inside m_Req.Request.
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0
            Dim i As Integer

            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Dim progressMessage As String = Logger.CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            ' With 5 entries progressTotal is "/5", so changing the third entry raises
            ' progressMessage followed by "3/5". The number is the list position, not a count of
            ' requests sent.
            Dim progressTotal As String = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count
            Try


                'TSIリスト
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1

                    ' Entries that Equals reports as unchanged produce no request and no progress
                    ' event.
                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i)) Then
                        ' 変更がない場合は末尾に移動
                    Else
                        RaiseEvent NowExcutingStatus(progressMessage & CStr(i + 1) & progressTotal)
                        ' The entry is serialized to an XML fragment that is placed as {2} right
                        ' after LockKey in the request.
                        Dim tsi As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetTsiSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Item(i), m_MessageNamespace)
                        Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, tsi)
                        myLogger.XmlLog("WriteTsiSetting_In", request)

                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", retry, retryOWN, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)

                        ' m_Response keeps the last raw response so that callers can inspect it
                        ' after a failure.
                        m_Response = response
                        ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                        If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            ' m_Fault is set before GetOpenApiError is called, the same order used
                            ' on every fault path in this file.
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()

                            log("WriteTsiSetting", False)   ' No
                            ' Returning here also skips the second list; entries already sent stay
                            ' written on the device.
                            Return False
                        End If
                    End If
                Next i

                'TsiList2
                progressTotal = "/" & m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count
                ' The second list reuses the same compare-then-send rule with
                ' GetTsi2SettingMessage. Progress numbering restarts at 1, and progressTotal was
                ' reset to this list's count on the line above.
                For i = 0 To m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1

                    If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i).Equals(m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i)) Then
                        ' 変更がない場合は末尾に移動
                    Else
                        RaiseEvent NowExcutingStatus(progressMessage & CStr(i + 1) & progressTotal)
                        Dim tsi As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetTsi2SettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Item(i), m_MessageNamespace)
                        Dim request As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, tsi)
                        myLogger.XmlLog("WriteTsiSetting_In", request)

                        Dim response As String = m_Req.Request("AppReqSetDevicePermanentSetting", retry, retryOWN, request)
                        myLogger.XmlLog("WriteTsiSetting_Out", response)

                        m_Response = response
                        ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                        If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            log("WriteTsiSetting", True)
                        Else
                            m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()

                            log("WriteTsiSetting", False)   ' No
                            Return False
                        End If
                    End If
                Next i


                Return True

            Catch ex As Exception
                ' An exception leaves m_Fault unchanged, so callers only get False and the log
                ' entry.
                log("WriteTsiSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Writes the working-day calendar one month per AppReqSetWorkingDaySetting request, across
        ''' the whole range of the list. Unlike the other writers it sends every month without
        ''' comparing to the snapshot, and it has no Try, so exceptions reach the caller.
        ''' </summary>
        Public Function WriteWorkingDaySetting() As Boolean
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0

            Dim request As String
            Dim response As String

            Dim cWorkingDaySetting As DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent.CWorkingDaySetting = m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting

            ' The range bounds come from the list itself and are inclusive at both ends.
            Dim startYear As Integer = cWorkingDaySetting.WorkingDaySettingList.GetStartYear
            Dim startMonth As Integer = cWorkingDaySetting.WorkingDaySettingList.GetStartMonth
            Dim endYear As Integer = cWorkingDaySetting.WorkingDaySettingList.GetEndYear
            Dim endMonth As Integer = cWorkingDaySetting.WorkingDaySettingList.GetEndMonth

            ' Start month 11 of year Y and end month 2 of Y+1 give months 11 and 12 of Y, then 1
            ' and 2 of Y+1, so four requests. If startYear exceeds endYear, nothing is sent and
            ' True is returned.
            For Year As Integer = startYear To endYear
                ' Only the first year starts mid-year and only the last year ends early; years in
                ' between run from 1 to 12.
                Dim firstMonth As Integer = If(Year = startYear, startMonth, 1)
                Dim lastMonth As Integer = If(Year = endYear, endMonth, 12)
                For Month As Integer = firstMonth To lastMonth

                    ' GetMonthlySetting selects that month's days, which are serialized into the
                    ' fragment that follows Month in the request.
                    Dim WorkingDaySetting As String = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetWorkingDaySettingListMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(Year, Month), m_MessageNamespace)
                    request = String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, Year, Month, WorkingDaySetting)

                    myLogger.XmlLog("WriteWorkingDaySetting_In", request)
                    response = m_Req.Request("AppReqSetWorkingDaySetting", retry, retryOWN, request)


                    myLogger.XmlLog("WriteWorkingDaySetting_Out", response)
                    m_Response = response

                    ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        log("WriteWorkingDaySetting", True)
                    Else
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()

                        log("WriteWorkingDaySetting", False)   ' No

                        ' The first failing month ends the whole run; months already sent remain
                        ' written.
                        Return False
                    End If

                Next

            Next

            ' 成功した

            Return True

        End Function


        ''' <summary>
        ''' Sends each changed program page name in its own AppReqSetProgramPageName request. It
        ''' returns True without sending when the device does not list that API or when the name
        ''' list is Nothing. It returns False on the first fault or on any exception.
        ''' </summary>
        Public Function WriteProgramPageName() As Boolean

            If Not m_SupportApiList.Contains("AppReqSetProgramPageName") Then
                Return True
            End If

            Dim i As Integer
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0

            If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList Is Nothing Then
                Return True
            End If

            Dim progressMessage As String = Logger.CResourceUtility.GetResourceMessage("SetProgramPageNameMsg")
            ' For example, with 10 names, a change at position 4 shows progressMessage followed by
            ' "4/10".
            Dim progressTotal As String = "/" & m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count
            Try

                For i = 0 To m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Count - 1

                    If m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i).Equals(m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)) Then
                        ' 変更がない場合は末尾に移動
                    Else

                        ' ProgressBar画面へ表示するMessage
                        RaiseEvent NowExcutingStatus(progressMessage & CStr(i + 1) & progressTotal)

                        With m_targetDevice.DeviceData.Address.ProgramPageNameInf.ProgramPageNameList.Item(i)
                            ' The device index comes from the entry's own Index, not from the loop
                            ' counter. Name goes through ToSafeHtml so that markup characters in
                            ' it cannot break the XML. In this request LockKey comes after Name.
                            Dim request As String = String.Format("<AppReqSetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><Index>{1}</Index><Name>{2}</Name><LockKey>{3}</LockKey></AppReqSetProgramPageName>", m_AuthKey, .Index, DRADEVIO.bt.psa.v4.Utility.CMessageUtility.ToSafeHtml(.Name), m_LockKey)

                            myLogger.XmlLog("WriteProgramPageName_In", request)
                            Dim response As String = m_Req.Request("AppReqSetProgramPageName", retry, retryOWN, request)

                            myLogger.XmlLog("WriteProgramPageName_Out", response)
                            m_Response = response
                            ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                log("WriteProgramPageName", True)
                            Else
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()

                                log("WriteProgramPageName", False)   ' No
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
        ''' Reads the device's authentication capabilities into
        ''' DeviceDataB02.Authentication.AuthCapability without sending an auth key. It returns
        ''' False when the response is a fault, when SetAuthCapability reports failure, or on an
        ''' exception, and it writes no log() entry either way.
        ''' </summary>
        Public Function GetAuthCapability() As Boolean
            Dim request As String = "<AppReqGetAuthCapability />"
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetAuthCapability_In", request)
                response = m_Req.Request("AppReqGetAuthCapability", retry, retryOWN, request)

                myLogger.XmlLog("GetAuthCapability_Out", response)
                m_Response = response


                ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' An acknowledged response can still fail here if its content cannot be
                    ' applied; m_Fault is not set in that case.
                    If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAuthCapability(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    Return False    ' No
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads the address-book configuration with the current auth key and lets
        ''' SetAddressConfiguration apply it to DeviceDataB02.Address. The support checks below and
        ''' GetAbbr read from that object.
        ''' </summary>
        Public Function GetAbbrConfiguration() As Boolean
            Dim request As String = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", request)
                response = m_Req.Request("AppReqGetAbbrConfiguration", retry, retryOWN, request)

                myLogger.XmlLog("GetAbbrConfiguration_Out", response)
                m_Response = response
                ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAddressConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    Return False    ' No
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Any exception is treated as unsupported. That covers an object along the path that is
        ''' not loaded yet, or a Support value that Convert.ToBoolean cannot convert.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' A Nothing API list counts as unsupported rather than throwing; the same guard appears in
        ''' each list-based check.
        ''' </summary>
        Protected Function isSupportPhotoData() As Boolean
            If m_SupportApiList Is Nothing Then Return False
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing Then Return False
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        ''' <summary>
        ''' Needs both the GetSMime API and protocol version 3.2 or later. Major*100+Minor gives 3.2
        ''' as 302, which passes, 3.1 as 301, which fails, and 4.0 as 400, which passes.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If Not isSupportGetSmime() Then Return False
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing Then Return False
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        ''' <summary>
        ''' Uses the same 302 threshold as the Get variant, applied on top of the SetSMime API
        ''' check.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then Return False
            If m_OapVersion.Major * 100 + m_OapVersion.Minor >= 302 Then
                Return True
            Else
                Return False
            End If
        End Function

        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing Then Return False
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        ''' <summary>
        ''' Box support is taken from whether the HDD option is installed. There is no Try here, so
        ''' an unloaded detail object throws to the caller.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Only the major version matters here, so any 3.x or later returns True.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            If m_OapVersion.Major >= 3 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Decides whether an address entry's send mode can be used on this device. Email, Ftp and
        ''' Smb are always accepted. The fax-type modes depend on the matching capability flag in
        ''' DeviceDataB02, and the three Box modes depend on an installed HDD.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr) As Boolean
            Dim sendMode As String = abbr.SendConfiguration.AddressInfo.SendMode

            Select Case sendMode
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
            End Select

            ' Reached for any unlisted mode and for a listed mode whose flag is False, because
            ' those cases fall through the Select without returning.
            Return False
        End Function

        ''' <summary>
        ''' Unlike isSupportAbbr there is no Try, so a Support value that cannot be converted throws
        ''' to the caller.
        ''' </summary>
        Protected Function isSupportGroupAbbr() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' Reads the program-key configuration and applies it through the same
        ''' SetAddressConfiguration call into DeviceDataB02.Address, so it must follow any step that
        ''' expects that configuration.
        ''' </summary>
        Public Function GetProgramKeyConfiguration() As Boolean
            Dim request As String = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)
            Dim retry As Integer = 0
            Dim retryOWN As Integer = 0
            Dim response As String

            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", request)
                response = m_Req.Request("AppReqGetProgramKeyConfiguration", retry, retryOWN, request)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", response)
                m_Response = response

                ' 応答データが意図通りかの判定とエラーが発生している場合のエラー処理
                If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    If Not DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAddressConfiguration(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()

                    Return False    ' No
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Rebuilds DeviceDataB02.Address.AbbrCollection from the device. It first fills MaxValue
        ''' default entries numbered from 1, then fetches pages of 100 records, up to 20 pages (2000
        ''' records), and SetAbbrList merges each page into the prefilled collection. It returns
        ''' True right away when abbreviations are unsupported.
        ''' </summary>
        Public Function GetAbbr() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If

            Dim i As Integer
            Dim limit As Integer
            Dim retry As Integer = 0
            ' retryOWN starts at 1000 for this read, while the write methods pass 0; its effect
            ' lies inside m_Req.Request.
            Dim retryOWN As Integer = 1000

            Dim searchKey As String = "None"
            Dim maxRecordNumber As Integer = 100
            Dim offsetStart As Integer
            Dim wellUse As String = "false"

            Try


                ' Replacing the collection drops entries from any earlier read before the defaults
                ' are added.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbrCollection

                ' Integer.Parse throws if MaxValue is not numeric, and the outer Catch turns that
                ' into False. Each slot is added as a copy of a freshly defaulted entry, so no two
                ' slots share an object.
                For i = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr = New DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
                    abbr.SetDefault(True)
                    abbr.AbbrNo = i.ToString
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy)
                Next

                For offsetStart = 1 To 20
                    ' Start is (offsetStart-1)*100+1, giving 1, 101, 201 and so on up to 1901 for
                    ' the 20th page. SearchKey and WellUse are fixed so that the paging covers the
                    ' whole list.
                    Dim request As String = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, ((offsetStart - 1) * maxRecordNumber + 1), maxRecordNumber)
                    myLogger.XmlLog("GetAbbr_In", request)
                    Dim response As String = m_Req.Request("AppReqGetAbbr", retry, retryOWN, request)
                    myLogger.XmlLog("GetAbbr_Out", response)
                    m_Response = response

                    If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        limit = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAbbrList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' limit is the record count that SetAbbrList reports for this page. With
                        ' 250 entries the pages return 100, 100 and 50, so the third page ends the
                        ' loop. With exactly 200 entries a third request is sent and returns fewer
                        ' than 100.
                        If limit < maxRecordNumber Then
                            Exit For
                        End If
                    Else
                        m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()

                        Return False    ' No
                    End If
                Next

                ' Box names are added to the entries only when a user box list has already been
                ' loaded into the snapshot.
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Downloads the S/MIME data of each abbreviation that has some, through a temporary file
        ''' under m_DataFolder, and hands that file to SetAbbrSmime. It returns True without
        ''' requests when abbreviations or GetSMime are unsupported. It returns False on the first
        ''' fault, and the temporary file is removed after every entry.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean

            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportGetSmime() Then
                Return True
            End If

            Dim retry As Integer = 0
            Dim retryOWN As Integer = 1000
            ' This flag is passed unchanged (False) with every request in this method.
            Dim isNedReference As Boolean = False
            Dim fileName As String = ""

            Dim abbr As DRADEVIO.bt.psa.v4.DataObjectV41.Device.Address.CAbbr
            Dim request As String
            Dim response As String

            Try
                For i As Integer = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(i)
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Try
                            ' With AbbrNo 12 the name is "abbrsmimetemp_12_<n>.bin", where n comes
                            ' from m_rnd. Any existing file with that name is deleted first, so
                            ' stale content cannot be picked up.
                            fileName = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next)
                            If System.IO.File.Exists(fileName) Then
                                System.IO.File.Delete(fileName)
                            End If
                            request = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "Abbr", abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrSmime_In", request)
                            ' This overload also takes the temporary file path, the same path that
                            ' SetAbbrSmime later receives for this entry.
                            response = m_Req.Request("AppReqGetSMime", retry, retryOWN, request, fileName, isNedReference)
                            myLogger.XmlLog("GetAbbrSmime_Out", response)
                            m_Response = response
                            myLogger.log(fileName, "GetAbbrSmime_AttachmentFile", "")
                            If DRADEVIO.bt.psa.v4.Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                                DRADEVIO.bt.psa.v4.Utility.CMessageUtility.SetAbbrSmime(response, m_MessageNamespace, fileName, abbr)
                            Else
                                log("Get_SMIME", False)
                                m_Fault = DRADEVIO.bt.psa.v4.Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                                GetOpenApiError()
                                ' Returning from inside the Try still runs the Finally block, so
                                ' the temporary file is removed before the method exits.
                                Return False
                            End If
                        Catch ex As Exception
                        Finally
                            If System.IO.File.Exists(fileName) Then
                                System.IO.File.Delete(fileName)
                            End If
                        End Try
                    End If
                Next

                ' Success is logged once, after every entry has been handled.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

    End Class


End Namespace

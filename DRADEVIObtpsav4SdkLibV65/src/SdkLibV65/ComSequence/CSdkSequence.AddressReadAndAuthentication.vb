' Reads address-book lists (abbreviations, group abbreviations, program keys) and authentication
' settings from the device, and writes authentication settings back, each through one XML request
' built with String.Format and sent by m_Req.Request. Every method follows the same path: log the
' request, send it, log the reply, and keep the raw reply in m_Response. An acknowledged reply is
' then parsed into m_targetDevice through CMessageUtility; otherwise the fault is stored in
' m_Fault and GetOpenApiError is called. The readers fill DeviceDataB02 on m_targetDevice, while
' the writers build their bodies from DeviceData or from a passed CDevice, and only the writers
' send m_LockKey. Results are Booleans: an exception inside a Try block becomes False, and the
' list getters return True at once when their isSupport check fails.
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV65.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "Variable"

        ' error 

        ' #Phase4.0# for performance logger
#End Region

#Region "GetAbbrForEntryConfirm"
        ''' <summary>
        ''' Function is replated for CSdkManagerSequence.EntryConfirm.
        ''' Function only downloading AuthKey from machine to CDevice (no backup and check dirty) 
        ''' </summary>
        ''' <returns>
        ''' False when exception happens
        ''' <para>Default: False</para>
        ''' </returns>
        ''' <remarks>
        '''<list type="table">
        '''          <listheader>
        '''               <term>SupportedDevice : Model</term>
        '''               <description>Version</description>
        '''          </listheader>
        '''          <item>
        '''               <term>A3U/A4U/B4E</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>B3U</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>A5U</term>
        '''               <description></description>
        '''          </item>
        ''' </list>
        '''</remarks>
        Public Function GetAbbrForEntryConfirm() As Boolean
            ' for support Get AbbrList function
            'Default skip support
            If Not isSupportAbbr() Then
                ' An unsupported abbreviation list is reported as success so callers carry on;
                ' nothing on m_targetDevice is changed and no request is sent.
                Return True
            End If
            ' The request window is Start 1 with Length max (1), so only the first abbreviation
            ' entry is asked for; SearchKey "None" and WellUse "false" are sent as literal text.
            Dim m_StartPos As Integer = 1
            Dim m_SearchKey As String = "None"
            Dim m_Message As String
            Dim m_Response As String
            Dim m_Result As Integer
            Dim Wellused As String = "false"

            ' offset and referrer become the second and third arguments of m_Req.Request (0 and
            ' 1000 here); the DevicePermanentSetting methods below pass 0 and 0.
            Dim offset As Integer = 0
            Dim referrer As Integer = 1000
            Dim max As Integer = 1
            Try

                ' BackUp is set to true in this request. The reply is later parsed into the
                ' existing AbbrCollection without clearing it first, unlike GetGroupAbbr and
                ' GetProgramKey, which rebuild their collections.
                m_Message = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, m_SearchKey, Wellused, m_StartPos, max)
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", m_Message)
                m_Response = m_Req.Request("AppReqGetAbbr", offset, referrer, m_Message)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", m_Response)
                ' The raw reply is kept on the instance as well as in the local, so code running
                ' after this method can still inspect the last device answer, whether ack or
                ' fault.
                Me.m_Response = m_Response

                ' IsAck chooses the branch. On an ack the reply is merged into AbbrCollection by
                ' SetAbbrList, and its return value is not checked, so success here means only
                ' that the device acknowledged.
                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    m_Result = CMessageUtility.SetAbbrList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    ' m_Fault is filled before GetOpenApiError runs, so that call sees this
                    ' response's fault; the method then reports False.
                    m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch excpt As Exception
                ' Any exception from formatting, the request or parsing ends as False without
                ' updating m_Fault, so m_Fault may still hold an earlier fault.
                Return False
            Finally
            End Try

        End Function
#End Region

#Region "GetGroupAbbr"
        ''' <summary>
        ''' Download group def from machine in range 
        ''' </summary>
        ''' <returns>
        ''' False when exception happens
        ''' <para>Default: False</para>
        ''' </returns>
        ''' <remarks>
        '''<list type="table">
        '''          <listheader>
        '''               <term>SupportedDevice : Model</term>
        '''               <description>Version</description>
        '''          </listheader>
        '''          <item>
        '''               <term>A3U/A4U/B4E</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>B3U</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>A5U</term>
        '''               <description></description>
        '''          </item>
        ''' </list>
        '''</remarks>
        Public Function GetGroupAbbr() As Boolean
            ' for support Get GroupAbbrList function
            'Default skip support--------24/03/2015
            If Not Me.isSupportGroupAbbr Then
                ' Unsupported group abbreviations count as success; the existing
                ' GroupAbbrCollection is left as it was.
                Return True
            End If
            ' for support Get GroupAbbrList function

            Dim index As Integer
            Dim tryConnect As Integer
            ' m_RangeLength (1000) is passed to m_Req.Request as its third argument. It is not the
            ' page size, which is max (20 entries per request).
            Dim m_RangeLength As Integer = 1000
            Dim m_Result As Integer


            Dim GroupAbbr As DataObjectV65.Device.Address.CGroupAbbr
            Dim max As Integer = 20
            'Phase13.0-------------------------start
            Try
                ' The collection is replaced with a new one and pre-filled with default entries
                ' numbered 1 to GroupAbbrConfiguration.MaxValue before any request, so the device
                ' replies are applied over a full numbered set. A non-numeric MaxValue makes
                ' Integer.Parse throw, which ends the method with False; a MaxValue of 0 leaves
                ' the list empty.
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New DataObjectV65.Device.Address.CGroupAbbrCollection
                For index = 1 To Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)
                    ' A fresh object is built and defaulted on each pass, and a Copy of it is
                    ' stored with GroupAbbrNo set to the loop index as text.
                    GroupAbbr = New DataObjectV65.Device.Address.CGroupAbbr
                    GroupAbbr.SetDefault(True)
                    GroupAbbr.GroupAbbrNo = index.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(GroupAbbr.Copy)
                Next

                Dim m_Message As String
                Dim m_Response As String
                ' The Scan group is fetched first, in windows of max entries. Start is (tryConnect
                ' - 1) * 20 + 1, giving 1, 21, 41, 61 and 81, so at most 100 entries are requested
                ' for this group.
                For tryConnect = 1 To 5
                    m_Message = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", (tryConnect - 1) * max + 1, max)
                    myLogger.XmlLog("GetGroupAbbr_Scan_In", m_Message)
                    ' Each reply is logged under the Scan tag and stored in m_Response, so after
                    ' the loop m_Response holds only the last page received.
                    m_Response = m_Req.Request("AppReqGetGroupAbbr", 0, m_RangeLength, m_Message)
                    myLogger.XmlLog("GetGroupAbbr_Scan_Out", m_Response)
                    Me.m_Response = m_Response

                    If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                        m_Result = CMessageUtility.SetGroupAbbrList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' A return value below max ends the paging early. For example, a value of
                        ' 7 after the second request (Start 21) stops the loop without asking for
                        ' Start 41, while a return of exactly 20 moves on to the next window, up
                        ' to the fifth.
                        If m_Result < max Then
                            Exit For
                        End If
                    Else
                        ' A fault on any page aborts the whole download with False. The collection
                        ' keeps whatever pages were already applied, and the Fax pass is not
                        ' attempted.
                        m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                ' The Fax group uses the same five-window paging and writes into the same
                ' GroupAbbrCollection, so Scan and Fax replies accumulate in one list, always in
                ' the order Scan then Fax.
                For tryConnect = 1 To 5
                    m_Message = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Fax", (tryConnect - 1) * max + 1, max)
                    myLogger.XmlLog("GetGroupAbbr_Fax_In", m_Message)
                    m_Response = m_Req.Request("AppReqGetGroupAbbr", 0, m_RangeLength, m_Message)
                    myLogger.XmlLog("GetGroupAbbr_Fax_Out", m_Response)
                    Me.m_Response = m_Response

                    If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                        m_Result = CMessageUtility.SetGroupAbbrList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                        ' The same early stop applies: a return below 20 ends the Fax paging, and
                        ' then the method returns True.
                        If m_Result < max Then
                            Exit For
                        End If
                    Else
                        ' A Fax fault returns False even though the Scan pages have already been
                        ' applied to the collection.
                        m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next
                'Phase13.0-------------------------end
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "GetGroupAbbrForEntryConfirm"
        ''' <summary>
        ''' Get Group Abbr for compare with Custom configuration when EntryConfirm.
        ''' This command is communicates with machine to get machine setting and backup them 
        ''' into m_targetDevice object in CDevice - CAddress.GroupAbbrCollection
        ''' </summary>
        ''' <returns>
        ''' False when exception happens
        ''' <para>Default: False</para>
        ''' </returns>
        ''' <remarks>
        '''<list type="table">
        '''          <listheader>
        '''               <term>SupportedDevice : Model</term>
        '''               <description>Version</description>
        '''          </listheader>
        '''          <item>
        '''               <term>A3U/A4U/B4E</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>B3U</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>A5U</term>
        '''               <description></description>
        '''          </item>
        ''' </list>
        '''</remarks>
        Public Function GetGroupAbbrForEntryConfirm() As Boolean
            ' for support Get GroupAbbrList function
            'Default skip support
            If Not Me.isSupportGroupAbbr Then
                ' Unsupported group abbreviations count as success without any request being sent.
                Return True
            End If

            Dim m_RangeLength As Integer = 1000
            Dim m_Result As Integer


            Dim max As Integer = 1 'Not need to define max of GroupAbbr because Scan,Fax,Card has same size
            Try

                Dim m_Message As String
                Dim m_Response As String

                ' Only the Scan group's first entry is asked for (Start 1, Length 1). The reply is
                ' parsed into the existing GroupAbbrCollection without resetting it first.
                m_Message = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition></GroupAbbrListCondition></AppReqGetGroupAbbr>", m_AuthKey, "Scan", 1, max)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", m_Message)
                m_Response = m_Req.Request("AppReqGetGroupAbbr", 0, m_RangeLength, m_Message)
                myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", m_Response)
                Me.m_Response = m_Response

                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    ' The return value of SetGroupAbbrList is kept, but no paging follows; an ack
                    ' alone means success.
                    m_Result = CMessageUtility.SetGroupAbbrList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                Else
                    ' On a fault, m_Fault is set before GetOpenApiError, and the method returns
                    ' False.
                    m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "GetProgramKey"

        ''' <summary>
        ''' Get ProgramKey list in range. Message: AppReqGetProgramKey
        ''' </summary>
        ''' <returns>
        ''' False when exception happens
        ''' <para>Default: False</para>
        ''' </returns>
        ''' <remarks>
        '''<list type="table">
        '''          <listheader>
        '''               <term>SupportedDevice : Model</term>
        '''               <description>Version</description>
        '''          </listheader>
        '''          <item>
        '''               <term>A3U/A4U/B4E</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>B3U</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>A5U</term>
        '''               <description></description>
        '''          </item>
        ''' </list>
        '''</remarks>
        Public Function GetProgramKey() As Boolean

            ' for support Get ProgramKeyList function
            'Default skip support
            If Not Me.isSupportProgramKey Then
                ' Unsupported program keys count as success, and the collection is left untouched.
                Return True
            End If

            Dim targetIndexNo As Integer
            Dim m_RangeLength As Integer = 1000
            Dim m_Result As Integer

            Dim ProgramKey As DataObjectV65.Device.Address.CProgramKey
            ' Program keys are paged in windows of 100 entries, with at most four requests.
            Dim max As Integer = 100
            Dim index As Integer

            'Phase13.0-------------------------start
            ' 連番のリスト項目は、DeviceInfoからリストに入れ、連番を設定する。
            Try
                ' The list is rebuilt and pre-filled with default keys numbered 1 to
                ' ProgramKeyConfiguration.MaxValue before any request, so the device replies are
                ' applied over a full numbered set.
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
                Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New DataObjectV65.Device.Address.CProgramKeyCollection

                ' Unlike GetGroupAbbr, an unreadable MaxValue is caught here and treated as 0. No
                ' default keys are created then, but the requests still go out.
                Try
                    index = Integer.Parse(Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
                Catch ex As Exception
                    index = 0
                End Try

                For targetIndexNo = 1 To index
                    ProgramKey = New DataObjectV65.Device.Address.CProgramKey
                    ProgramKey.SetDefault(True)
                    ProgramKey.KeyNo = targetIndexNo.ToString
                    Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(ProgramKey.Copy)
                Next

                Dim m_Message As String
                Dim m_Response As String
                ' SendGroup is "Send", and Start is (targetIndexNo - 1) * 100 + 1, giving windows
                ' 1, 101, 201 and 301, so up to 400 keys are requested.
                For targetIndexNo = 1 To 4
                    m_Message = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, (targetIndexNo - 1) * max + 1, max, "Send")
                    myLogger.XmlLog("GetProgramKey_Send_In", m_Message)
                    m_Response = m_Req.Request("AppReqGetProgramKey", 0, m_RangeLength, m_Message)
                    myLogger.XmlLog("GetProgramKey_Send_Out", m_Response)
                    Me.m_Response = m_Response

                    ' On an ack, SetProgramKeyList receives the collection plus two device flags,
                    ' IsCompactXps and Hdd.IsInstalled, read from DeviceDataB02's detail info.
                    ' Those objects must exist, or the resulting exception makes the method return
                    ' False.
                    If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                        'Phase13.0-------------------------start
                        m_Result = CMessageUtility.SetProgramKeyList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                        ' A return below 100 ends the paging. For example, a value of 40 after the
                        ' first request stops the loop before Start 101.
                        If m_Result < max Then
                            Exit For
                        End If
                        'Phase13.0-------------------------end
                    Else
                        ' A fault on any window returns False and leaves the windows already
                        ' applied in the collection.
                        m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                        GetOpenApiError()
                        Return False
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "GetProgramKeyForEntryConfirm"
        ''' <summary>
        ''' Get Program Key for compare with Custom configuration when EntryConfirm.
        ''' This command is communicates with machine to get machine setting and backup them 
        ''' into m_targetDevice object in CDevice - CAddress.ProgramKeyCollection
        ''' </summary>
        ''' <returns>
        ''' False when exception happens
        ''' <para>Default: False</para>
        ''' </returns>
        ''' <remarks>
        '''<list type="table">
        '''          <listheader>
        '''               <term>SupportedDevice : Model</term>
        '''               <description>Version</description>
        '''          </listheader>
        '''          <item>
        '''               <term>A3U/A4U/B4E</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>B3U</term>
        '''               <description></description>
        '''          </item>
        '''          <item>
        '''               <term>A5U</term>
        '''               <description></description>
        '''          </item>
        ''' </list>
        '''</remarks>
        Public Function GetProgramKeyForEntryConfirm() As Boolean

            ' for support Get GroupAbbrList function
            'Default skip support
            If Not Me.isSupportProgramKey Then
                ' Unsupported program keys count as success without a request being sent.
                Return True
            End If

            Dim m_RangeLength As Integer = 1000
            Dim m_Result As Integer

            Dim max As Integer = 1 'Not need to define max of ProgramKey because Scan,Fax,Card has same size
            Try
                Dim m_Message As String
                Dim m_Response As String
                ' Only the first key is requested (Start 1, Length 1), with SendGroup "Scan"
                ' rather than the "Send" used by GetProgramKey. The reply is parsed into the
                ' existing ProgramKeyCollection without rebuilding it.
                m_Message = String.Format("<AppReqGetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><SendGroup>Scan</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition></AppReqGetProgramKey>", m_AuthKey, 1, max)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", m_Message)
                m_Response = m_Req.Request("AppReqGetProgramKey", 0, m_RangeLength, m_Message)
                myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", m_Response)
                Me.m_Response = m_Response
                ' The same two device flags as in GetProgramKey are passed to SetProgramKeyList,
                ' and its return value does not affect the result.
                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    'Phase13.0-------------------------start
                    m_Result = CMessageUtility.SetProgramKeyList(m_Response, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                Else
                    m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "GetDevicePermanentSetting(Authentication)"
        ''' <summary>
        ''' Fetches the Authentication permanent setting and parses it into
        ''' DeviceDataB02.Authentication.AuthSetting. No support check comes first, and m_LockKey is
        ''' not sent because this method only reads.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Authentication() As Boolean

            Dim CommandString As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>",
                                                        m_AuthKey)

            ' retryTimes and referrer are both 0 here and are passed as the second and third
            ' arguments of m_Req.Request.
            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 0

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", CommandString)
                Dim m_Response As String = m_Req.Request("AppReqGetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", m_Response)
                Me.m_Response = m_Response

                ' The success log entry is written before parsing, so a reply that acks but fails
                ' SetAuthentication still logs success, yet the method returns False.
                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    Me.log("GetAuthPermanentSetting", True)

                    If CMessageUtility.SetAuthentication(m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting) = False Then
                        Return False
                    End If
                Else
                    ' The fault is stored first; then GetOpenApiError and the failure log run.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)

                    Me.GetOpenApiError()
                    Me.log("GetAuthPermanentSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Return False
            End Try

        End Function
#End Region

#Region "WriteDevicePermanentSetting(Authentication)"
        ''' <summary>
        ''' Sends the Authentication permanent setting built from DeviceData, not DeviceDataB02,
        ''' under the current m_LockKey.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_Authentication() As Boolean
            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 0

            Dim CommandString As String
            Try

                ' The IP-filter support flag from the device's detail info decides how
                ' GetAuthSettingMessage renders the body. The WriteAuthentication overload further
                ' down lets the caller pass this flag instead.
                Dim IsAllowIPFilterSetting As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting

                Dim authMessage As String = CMessageUtility.GetAuthSettingMessage(m_targetDevice.DeviceData.Authentication.AuthSetting, Me.m_MessageNamespace, IsAllowIPFilterSetting)
                CommandString = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>",
                                             m_AuthKey, Me.m_LockKey, authMessage)

                'Phase13.0
                Dim serverSetting As DataObjectV65.Device.UserAuth.Parameter.CServerSetting = m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting
                ' When the rendered body contains an empty ReusableTimeV2 element, the
                ' ActiveDirectoryTicket element is removed from the command with delTag before
                ' sending. IndexOf returns -1 when the text is absent, and then nothing is
                ' removed.
                If (authMessage.IndexOf("<ReusableTimeV2 />") > 1) Then
                    CommandString = delTag(CommandString, "<ActiveDirectoryTicket>")
                End If
                serverSetting = Nothing
                'Phase13.0

                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", CommandString)
                ' On an ack only the success log is written; this method does not change the
                ' device data held on m_targetDevice.
                Dim m_Response As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", m_Response)
                Me.m_Response = m_Response

                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    'Lưu log phục vụ việc debug.
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    'Lấy Fault ra để xem lý do.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region
#Region "GetDevicePermanentSetting(AuthDevice)"

        ''' <summary>
        ''' Fetches the AuthDevice permanent setting into PermanentSetting.AuthDeviceSetting of
        ''' DeviceDataB02, passing along the card type when the device supports card authentication.
        ''' </summary>
        Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

            Dim CommandString As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim CardType As String = ""

            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 0

            ' When SimpleAuthenticateMode equals 5, no request is sent and success is reported.
            ' The value is read from DeviceDataB02.Authentication, which
            ' GetDevicePermanentSetting_Authentication fills, so calling that first lets this
            ' check see the device's current mode.
            If (Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = 5) Then
                Return True
            End If

            ' CardType stays empty unless isSupportAuthDeviceCard holds. getCardType runs outside
            ' the Try block, so an exception from it is not turned into False here.
            If Me.isSupportAuthDeviceCard Then
                CardType = getCardType()
            End If

            Try
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", CommandString)
                Dim m_Response As String = m_Req.Request("AppReqGetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", m_Response)
                Me.m_Response = m_Response

                ' As in the Authentication read, success is logged before parsing, and a False
                ' from SetAuthDevice makes the method return False.
                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    Me.log("GetAuthDeviceSetting", True)
                    If CMessageUtility.SetAuthDevice(m_Response, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, CardType) = False Then
                        Return False
                    End If
                Else
                    ' Unlike the other methods, a fault reply still returns True after m_Fault,
                    ' GetOpenApiError and the failure log are updated; AuthDeviceSetting is left
                    ' unparsed in that case.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)

                    Me.GetOpenApiError()
                    Me.log("GetAuthDeviceSetting", False)
                    Return True
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

#End Region
#Region "WriteDevicePermanentSetting(AuthDevice)"
        ''' <summary>
        ''' Sends the AuthDevice permanent setting from DeviceData under m_LockKey.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean

            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 0
            Dim CommandString As String
            Try

                'Phase13.0 -  AuthDataType = MyNumberCard

                If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV65.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.ExtraCardType Then
                    Return True ' Can't not apply setting with AuthDataType is MyNumberCard
                End If

                ' The body is rendered from the same AuthDeviceSetting object whose AuthDataType
                ' was just checked.
                Dim authMessage As String = CMessageUtility.GetAuthDeviceSettingMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_MessageNamespace)
                CommandString = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, Me.m_LockKey, authMessage)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", CommandString)
                Dim m_Response As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", m_Response)
                Me.m_Response = m_Response

                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    'Lưu log phục vụ việc debug.
                    Me.log("WriteAuthDeviceSetting", True)
                Else
                    'Lấy Fault ra để xem lý do.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("WriteAuthDeviceSetting", False)
                    ' One fault is accepted: when the device's error description is exactly this
                    ' text, the write is reported as success, although the fault has still been
                    ' stored and logged. String.Equals compares ordinally, so the match is exact
                    ' and case-sensitive.
                    If "CardType can be only updatable by ConfigFile".Equals(Me.m_Fault.detail.Result.ErrorDescription) Then
                        Return True
                    Else
                        Return False
                    End If

                End If

                Return True
            Catch ex As Exception
                ' Any exception, including one raised while reading m_Fault.detail, logs a failure
                ' before returning False.
                Me.log("WriteAuthDeviceSetting", False)
                Return False
            End Try
        End Function
#End Region

#Region "WriteAuthentication"
        ''' <summary>
        ''' Writes the Authentication setting from m_targetDevice.DeviceData, as
        ''' WriteDevicePermanentSetting_Authentication does, but without removing the
        ''' ActiveDirectoryTicket element and with referrer 1000.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean
            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 1000
            Dim authInfo As DataObjectV65.Device.UserAuth.CAuthSetting
            Dim message As String
            Dim CommandString As String
            Dim m_Response As String
            Try
                authInfo = m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim IsAllowIPFilterSetting As Boolean = Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                message = CMessageUtility.GetAuthSettingMessage(authInfo, Me.m_MessageNamespace, IsAllowIPFilterSetting)
                ' In this command RequestItem comes before OperatorInfo, while
                ' WriteDevicePermanentSetting_Authentication places it after LockKey.
                CommandString = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, message)

                myLogger.XmlLog("WriteAuthentication_In", CommandString)
                m_Response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("WriteAuthentication_Out", m_Response)
                Me.m_Response = m_Response

                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    'Lưu log phục vụ việc debug.
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    'Lấy Fault ra để xem lý do.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)

                    Return False
                End If
                Return True
            Catch excpt As Exception
                Return False
            End Try
        End Function
        ''' <summary>
        ''' This overload takes the device and the IP-filter flag from the caller.
        ''' _Device.DeviceData supplies the setting, and CanNoAuthPrintFilter is passed where the
        ''' other writers pass IsAllowIPFilterSetting.
        ''' </summary>
        Public Function WriteAuthentication(ByVal _Device As DRADEVIO.bt.psa.v4.DataObjectV65.CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean
            Dim retryTimes As Integer = 0
            Dim referrer As Integer = 1000
            Dim authInfo As DataObjectV65.Device.UserAuth.CAuthSetting
            Dim message As String
            Dim CommandString As String
            Dim m_Response As String
            Try
                authInfo = _Device.DeviceData.Authentication.AuthSetting
                ' m_AuthKey, m_LockKey and m_MessageNamespace still come from this instance, so
                ' only the setting and the flag depend on the passed device.
                message = CMessageUtility.GetAuthSettingMessage(authInfo, Me.m_MessageNamespace, CanNoAuthPrintFilter)
                CommandString = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, message)

                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", CommandString)
                m_Response = Me.m_Req.Request("AppReqSetDevicePermanentSetting", retryTimes, referrer, CommandString)
                myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", m_Response)
                Me.m_Response = m_Response

                If CMessageUtility.IsAck(m_Response, Me.m_MessageNamespace) Then
                    'Lưu log phục vụ việc debug.
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    'Lấy Fault ra để xem lý do.
                    Me.m_Fault = CMessageUtility.GetFault(m_Response, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)

                    Return False
                End If

                Return True
            Catch excpt As Exception
                ' This overload also logs a failure when an exception occurs, which the
                ' parameterless overload does not.
                Me.log("SetAuthPermanentSetting", False)
                Return False
            End Try
        End Function

#End Region
    End Class

End Namespace

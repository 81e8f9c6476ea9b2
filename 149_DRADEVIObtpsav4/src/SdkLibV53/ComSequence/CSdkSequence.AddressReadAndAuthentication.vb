' Reads address-book lists (abbreviations, group abbreviations, program keys) and the
' authentication and auth-device settings from the target device, and writes authentication and
' auth-device settings back to it. Each method builds an XML request around m_AuthKey (writes also
' carry m_LockKey), logs it, sends it through m_Req.Request, logs the reply and keeps it in
' m_Response. An Ack reply is parsed by CMessageUtility into the device data objects. A Nack reply
' is stored in m_Fault before GetOpenApiError runs. Reads fill m_targetDevice.DeviceDataB02, while
' writes take their values from m_targetDevice.DeviceData or from a passed-in device, so the two
' trees are not kept in step here.
Imports ICSharpCode.SharpZipLib.Zip

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.UserAuth.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest

Namespace SdkLibV53.ComSequence

Partial Public MustInherit Class CSdkSequence

    '----------------------------------------------------------------------------------------------
    'Members
    '----------------------------------------------------------------------------------------------
    '----------------------------------------------------------------------------------------------
    'Public Methods except Get/Set
    '----------------------------------------------------------------------------------------------

#Region "Get Address New List Sequence"

    ''' <summary>
    ''' Fetches a single abbreviation entry, the first in the list, into the existing
    ''' AbbrCollection, for an entry-confirmation step rather than a full download. Returns True
    ''' when abbreviations are unsupported, when the reply is an Ack, or both; a Nack or any
    ''' exception gives False.
    ''' </summary>
    Public Function GetAbbrForEntryConfirm() As Boolean
        ' An unsupported feature counts as success, so callers chaining these sequences continue
        ' instead of aborting.
        If (Me.isSupportAbbr() = False) Then
            Return True
        End If

        Dim xmlReqAbbr As String
        Dim xmlResAbbr As String
        Dim rtn As Integer

        ' SearchKey "None" and WellUse "false" go into the request unfiltered, so the device is
        ' asked for the plain list.
        Dim xmlsearchKey As String = "None"
        Dim xmlwellUse As String = "false"
        ' iStartNum and iLength go to Request as its own arguments, apart from the OffsetRange
        ' inside the XML, which uses Start 1 and Length iAbbrNum.
        Dim iLength As Integer = 1000
        Dim iStartNum As Integer = 0
        Dim iAbbrNum As Integer = 1

        ' APIに渡すXMLを作成
        Try
            ' Placeholders: {0} auth key, {1} search key, {2} well-use flag, {3} literal 1 as the
            ' one-based start, {4} iAbbrNum (1), so the reply holds at most one entry.
            xmlReqAbbr = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                             & "<AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse>" _
                             & "<ObtainCondition><Type>OffsetList</Type>" _
                             & "<OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition>" _
                             & "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", _
                             m_AuthKey, xmlsearchKey, xmlwellUse, 1, iAbbrNum)

            ' リクエスト内容をログ出力する(リクエスト)
            Me.myLogger.XmlLog("GetAbbrForEntryConfirm_In", xmlReqAbbr)
            ' メソッド呼び出し実行
            xmlResAbbr = Me.m_Req.Request("AppReqGetAbbr", iStartNum, iLength, xmlReqAbbr)
            ' リクエスト内容をログ出力する(レスポンス)
            Me.myLogger.XmlLog("GetAbbrForEntryConfirm_Out", xmlResAbbr)
            ' m_Response is overwritten by every request, so after any method in this file it
            ' holds only the last reply.
            Me.m_Response = xmlResAbbr

            ' 戻り値がAckの場合
            If CMessageUtility.IsAck(xmlResAbbr, m_MessageNamespace) Then
                ' The collection is passed as is, without the reset that GetGroupAbbr and
                ' GetProgramKey perform before their loops.
                rtn = CMessageUtility.SetAbbrList(xmlResAbbr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(xmlResAbbr, Me.m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                ' Any non-Ack reply ends the sequence with False after the fault is recorded in
                ' m_Fault.
                Return False
            End If

            Return True
        Catch ex As Exception
            ' Exceptions from building, sending or parsing are swallowed, and only False reaches
            ' the caller.
            Return False
        Finally

        End Try

    End Function
#End Region

#Region "Get Group Newly Set Sequence"
    ''' <summary>
    ''' Rebuilds GroupAbbrCollection from scratch, pre-filled with default slots, then pages through
    ''' the device's group lists, first for the Scan send group and then for Fax, merging both into
    ''' the same collection.
    ''' </summary>
    Public Function GetGroupAbbr() As Boolean
        If (Me.isSupportGroupAbbr() = False) Then
            Return True
        End If

        ' sStartNumber and sLength are fixed Request arguments, while paging itself runs through
        ' the XML OffsetRange.
        Dim sStartNumber As Integer = 0
        Dim sLength As Integer = CInt(1000)
        Dim xmlReqGroupAbbr As String
        Dim xmlResGroupAbbr As String

        Dim rtn As Integer
        ' Page size for each request, also the threshold for detecting the last page.
        Dim iGroupAbbr As Integer = 20

        ' Group Abbr
        Try
            ' Resetting first means no entries from an earlier read survive into this one.
            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = Nothing
            m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection = New CGroupAbbrCollection
            ' MaxValue is parsed as an integer with no fallback: a non-numeric value throws, and
            ' the Catch then returns False before any request is sent. A MaxValue of "0" adds no
            ' default slots.
            For CounterNumber As Integer = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.MaxValue)

                Dim groupAbbr As New CGroupAbbr()
                groupAbbr.SetDefault(True)
                groupAbbr.GroupAbbrNo = CounterNumber.ToString()
                ' Each slot is a copy of a default entry numbered 1..MaxValue, so a later read can
                ' land replies on existing numbers.
                m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection.Add(groupAbbr.Copy)
            Next

            Dim i As Integer
            ' At most five pages of 20 entries: Start runs 1, 21, 41, 61, 81, capping the Scan
            ' read at 100 entries.
            For i = 1 To 5
                ' Placeholders: {1} send group "Scan", {2} one-based start computed from the page
                ' index, {3} page size 20.
                xmlReqGroupAbbr = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                    & "<ObtainCondition><Type>OffsetList</Type>" _
                    & "<OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition>" _
                    & "</GroupAbbrListCondition></AppReqGetGroupAbbr>", _
                    Me.m_AuthKey, "Scan", ((i - 1) * iGroupAbbr + 1), iGroupAbbr)
                myLogger.XmlLog("GetGroupAbbr_Scan_In", xmlReqGroupAbbr)
                ' A Nack on any page returns False at once, and entries merged from earlier pages
                ' stay in the collection.
                xmlResGroupAbbr = Me.m_Req.Request("AppReqGetGroupAbbr", sStartNumber, sLength, xmlReqGroupAbbr)
                myLogger.XmlLog("GetGroupAbbr_Scan_Out", xmlResGroupAbbr)
                Me.m_Response = xmlResGroupAbbr

                If CMessageUtility.IsAck(xmlResGroupAbbr, Me.m_MessageNamespace) Then
                    rtn = CMessageUtility.SetGroupAbbrList(xmlResGroupAbbr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                    ' リスト個数 < 要求個数 となったら終了
                    If rtn < iGroupAbbr Then
                        ' A page holding fewer than 20 entries is taken as the last one. For
                        ' example, pages of 20, 20 and 7 stop after the third request, with Start
                        ' 41.
                        Exit For
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResGroupAbbr, m_MessageNamespace)
                    ' OpenAPIでエラーが発生した場合、強制終了する
                    GetOpenApiError()
                    Return False
                End If
            Next

            ' The same paging for the Fax send group, with the same five-page, 100-entry cap and
            ' the same short-page stop.
            For r As Integer = 1 To 5
                xmlReqGroupAbbr = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                    & "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                    & "<ObtainCondition><Type>OffsetList</Type>" _
                    & "<OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition>" _
                    & "</GroupAbbrListCondition></AppReqGetGroupAbbr>", _
                    Me.m_AuthKey, "Fax", ((r - 1) * iGroupAbbr + 1), iGroupAbbr)
                myLogger.XmlLog("GetGroupAbbr_Fax_In", xmlReqGroupAbbr)
                xmlResGroupAbbr = Me.m_Req.Request("AppReqGetGroupAbbr", sStartNumber, sLength, xmlReqGroupAbbr)
                myLogger.XmlLog("GetGroupAbbr_Fax_Out", xmlResGroupAbbr)
                Me.m_Response = xmlResGroupAbbr

                ' Fax replies go into the same collection the Scan pass filled, so both groups end
                ' up side by side in GroupAbbrCollection.
                If CMessageUtility.IsAck(xmlResGroupAbbr, Me.m_MessageNamespace) Then
                    rtn = CMessageUtility.SetGroupAbbrList(xmlResGroupAbbr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
                    ' リスト個数 < 要求個数 となったら終了
                    If rtn < iGroupAbbr Then
                        Exit For
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResGroupAbbr, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next
            ' True only after both passes finish without a Nack or an exception.
            Return True
        Catch ex As Exception
            ' A parse failure on MaxValue or any request error ends up here.
            Return False
        End Try

    End Function
#End Region

#Region "Get Group AddressList"

    ''' <summary>
    ''' Like GetAbbrForEntryConfirm, but for group abbreviations: fetches one entry of the Scan
    ''' group into GroupAbbrCollection, which is not reset first.
    ''' </summary>
    Public Function GetGroupAbbrForEntryConfirm() As Boolean
        If (Me.isSupportGroupAbbr() = False) Then
            Return True
        End If

        Dim xmlReqGroupAbbr As String
        Dim xmlResGroupAbbr As String
        Dim rtn As Integer
        Dim iLength As Integer = 1000
        Dim iStartNum As Integer = 0
        Dim iCount As Integer = 1

        ' APIに渡すXMLを作成
        Try
            ' Start 1 and Length iCount (1) limit the reply to the first Scan group entry, and the
            ' Fax group is not queried.
            xmlReqGroupAbbr = String.Format("<AppReqGetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<GroupAbbrListCondition><SendGroup>{1}</SendGroup><SearchKey>None</SearchKey><WellUse>Off</WellUse>" _
                                            & "<ObtainCondition><Type>OffsetList</Type>" _
                                            & "<OffsetRange><Start>{2}</Start><Length>{3}</Length></OffsetRange></ObtainCondition>" _
                                            & "</GroupAbbrListCondition></AppReqGetGroupAbbr>", _
                                            Me.m_AuthKey, "Scan", 1, iCount)

            ' リクエスト内容をログ出力する(リクエスト)
            Me.myLogger.XmlLog("GetGroupAbbrForEntryConfirm_In", xmlReqGroupAbbr)
            ' メソッド呼び出し実行
            xmlResGroupAbbr = Me.m_Req.Request("AppReqGetGroupAbbr", iStartNum, iLength, xmlReqGroupAbbr)
            ' リクエスト内容をログ出力する(レスポンス)
            Me.myLogger.XmlLog("GetGroupAbbrForEntryConfirm_Out", xmlResGroupAbbr)
            Me.m_Response = xmlResGroupAbbr

            ' 戻り値がAckの場合
            If CMessageUtility.IsAck(xmlResGroupAbbr, m_MessageNamespace) Then
                rtn = CMessageUtility.SetGroupAbbrList(xmlResGroupAbbr, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.GroupAbbrCollection)
            Else
                m_Fault = CMessageUtility.GetFault(xmlResGroupAbbr, m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region "Get Program Key List Sequence"
    ''' <summary>
    ''' Rebuilds ProgramKeyCollection with default keys numbered up to the configured maximum, then
    ''' pages the "Send" group's program keys into it, 100 per request.
    ''' </summary>
    Public Function GetProgramKey() As Boolean
        If (Me.isSupportProgramKey() = False) Then
            Return True
        End If
        Dim sStartNumber As Integer = 0
        Dim xmlReqProgramKey As String
        Dim xmlResProgramKey As String

        Dim sLength As Integer = 1000
        Dim rtn As Integer
        ' The range 1..iProgramKeyCount sets the numbers of the default slots, and the same page
        ' size of 100 is used as the last-page threshold.
        Dim PROGRAMKEY_START As Integer = 1
        Dim PROGRAMKEY_MAXCOUNT As Integer = 100
        Dim iProgramKeyCount As Integer

        Try
            ' Reset before filling, so stale keys from an earlier read are dropped.
            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = Nothing
            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection = New CProgramKeyCollection
            Try
                ' Unlike GetGroupAbbr, a non-numeric MaxValue does not abort the sequence: it
                ' falls back to 0 below.
                iProgramKeyCount = Integer.Parse(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.MaxValue)
            Catch exParse As Exception
                ' With 0, the loop below runs no times (1 To 0), so the reads start from an empty
                ' collection.
                iProgramKeyCount = 0
            End Try

            For CounterNumber As Integer = PROGRAMKEY_START To iProgramKeyCount
                Dim work As New CProgramKey
                work.SetDefault(True)
                work.KeyNo = CounterNumber.ToString()
                m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Add(work.Copy)
            Next

            Dim i As Integer
            ' Up to four pages: Start 1, 101, 201, 301, for at most 400 keys.
            For i = 1 To 4
                ' Placeholders: {1} one-based start, {2} page size 100, {3} send group "Send". The
                ' backup flag and password element are sent with every page.
                xmlReqProgramKey = String.Format("<AppReqGetProgramKey>" _
                                            & "<RequestItem>ProgramKey</RequestItem>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type>" _
                                            & "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" _
                                            & "</ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition>" _
                                            & "</AppReqGetProgramKey>", _
                                            m_AuthKey, ((i - 1) * PROGRAMKEY_MAXCOUNT + 1), PROGRAMKEY_MAXCOUNT, "Send")
                myLogger.XmlLog("GetProgramKey_Send_In", xmlReqProgramKey)
                xmlResProgramKey = m_Req.Request("AppReqGetProgramKey", sStartNumber, sLength, xmlReqProgramKey)
                myLogger.XmlLog("GetProgramKey_Send_Out", xmlResProgramKey)
                m_Response = xmlResProgramKey

                If CMessageUtility.IsAck(xmlResProgramKey, m_MessageNamespace) Then
                    ' The parser also gets the device's compact-XPS and HDD-installed flags, so
                    ' the same reply can yield different entries depending on those two values.
                    rtn = CMessageUtility.SetProgramKeyList(xmlResProgramKey, _
                                                            m_MessageNamespace, _
                                                            m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                            m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)
                    ' Fewer than 100 keys means the last page. For example, 100 then 35 stops
                    ' after the second request.
                    If rtn < PROGRAMKEY_MAXCOUNT Then
                        Exit For
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(xmlResProgramKey, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Next
            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Fetches one program key for entry confirmation, into the collection as it stands, with no
    ''' reset and no default slots.
    ''' </summary>
    Public Function GetProgramKeyForEntryConfirm() As Boolean
        If (Me.isSupportProgramKey() = False) Then
            Return True
        End If

        Dim iCount As Integer = 1
        Dim xmlReqProgramKey As String
        Dim xmlResProgramKey As String
        Dim rtn As Integer
        Dim iLength As Integer = 1000
        Dim iStartNum As Integer = 0

        ' APIに渡すXMLを作成
        Try

            ' The send group here is "Scan", while GetProgramKey pages "Send". Start 1 and Length
            ' 1 limit the reply to one key.
            xmlReqProgramKey = String.Format("<AppReqGetProgramKey>" _
                & "<RequestItem>ProgramKey</RequestItem>" _
                                             & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                             & "<ProgramKeyListCondition><ObtainCondition><Type>OffsetList</Type>" _
                                             & "<OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange>" _
                                             & "</ObtainCondition><SendGroup>{3}</SendGroup><BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword></ProgramKeyListCondition>" _
                                             & "</AppReqGetProgramKey>", _
                                             m_AuthKey, 1, iCount, "Scan")
            ' リクエスト内容をログ出力する(リクエスト)
            Me.myLogger.XmlLog("GetProgramKeyForEntryConfirm_In", xmlReqProgramKey)
            ' メソッド呼び出し実行
            xmlResProgramKey = Me.m_Req.Request("AppReqGetProgramKey", iStartNum, iLength, xmlReqProgramKey)
            ' リクエスト内容をログ出力する(レスポンス)
            Me.myLogger.XmlLog("GetProgramKeyForEntryConfirm_Out", xmlResProgramKey)
            Me.m_Response = xmlResProgramKey


            ' 戻り値がAckの場合
            If CMessageUtility.IsAck(xmlResProgramKey, m_MessageNamespace) Then
                ' Uses the same device flags as GetProgramKey, so a single entry is parsed the
                ' same way as in the full read.
                rtn = CMessageUtility.SetProgramKeyList(xmlResProgramKey, _
                                                        m_MessageNamespace, _
                                                        m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.ExtensionFunction.IsCompactXps, _
                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled)

            Else
                m_Fault = CMessageUtility.GetFault(xmlResProgramKey, m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                Return False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Get Authentication Permanent Setting Sequence"
    ''' <summary>
    ''' Reads the device's Authentication permanent setting into
    ''' DeviceDataB02.Authentication.AuthSetting. Returns True only on an Ack that SetAuthentication
    ''' also parses successfully.
    ''' </summary>
    Public Function GetDevicePermanentSetting_Authentication() As Boolean

        ' メッセージ作成
        Dim Req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Authentication</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

        Dim iRet As Boolean
        Dim sStartNumber = 0
        ' Both Request arguments are 0 here, since this setting is not paged.
        Dim sLength = 0
        Dim ret As String

        Try
            ' メソッド呼び出し
            myLogger.XmlLog("GetDevicePermanentSetting_Authentication_In", Req)
            ret = Me.m_Req.Request("AppReqGetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("GetDevicePermanentSetting_Authentication_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                ' The success log is written as soon as the Ack arrives, before parsing, so it
                ' appears even if SetAuthentication then fails.
                log("GetAuthPermanentSetting", True)
                iRet = CMessageUtility.SetAuthentication(ret, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting)

                ' A parse failure returns False without setting m_Fault, so m_Fault may still hold
                ' an earlier fault.
                If iRet = False Then
                    Return False
                End If
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                log("GetAuthPermanentSetting", False)
                Return False
            End If

            ' 正常終了
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Writes the Authentication setting taken from DeviceData (not DeviceDataB02) back to the
    ''' device. Needs m_LockKey and m_AuthKey to be set, since both go into the request.
    ''' </summary>
    Public Function WriteDevicePermanentSetting_Authentication() As Boolean

        Dim sStartNumber As Integer = 0
        Dim sLength As Integer = 0

        Try
            ' Whether the IP-filter part is included depends on the device's
            ' IsAllowIPFilterSetting flag, passed through to the message builder.
            Dim AuthSettingMsg As String = CMessageUtility.GetAuthSettingMessage(Me.m_targetDevice.DeviceData.Authentication.AuthSetting, _
                                                                                 Me.m_MessageNamespace, _
                                                                                 Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)

            ' Placeholders: {0} auth key, {1} lock key, {2} the generated setting fragment placed
            ' after RequestItem.
            Dim Req = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>Authentication</RequestItem>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, AuthSettingMsg)

            Dim serverSetting As CServerSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting.AuthMode.ServerSetting

            ' When the generated fragment holds an empty ReusableTime element, the
            ' ActiveDirectoryTicket element is removed from the whole request. IndexOf returns -1
            ' when it is absent, and a match at index 0 or 1 also fails the "> 1" test.
            If AuthSettingMsg.IndexOf("<ReusableTime />") > 1 Then
                Req = delTag(Req, "<ActiveDirectoryTicket>")
            End If
            serverSetting = Nothing

            ' メソッド呼び出し
            myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_In", Req)
            ' Not paged, so start and length are both 0.
            Dim ret As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("WriteDevicePermanentSetting_Authentication_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If

            ' 正常処理終了
            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function

#End Region

#Region "Get Authentication Device Setting Sequence"
    ''' <summary>
    ''' Reads the AuthDevice permanent setting into DeviceDataB02's AuthDeviceSetting, reading the
    ''' card type first when the device supports it. A Nack is treated as a warning and still
    ''' returns True.
    ''' </summary>
    Public Function GetDevicePermanentSetting_AuthDevice() As Boolean

        ' メッセージ作成
        Dim Req = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>AuthDevice</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)

        Dim iRet As Boolean
        Dim sStartNumber = 0
        Dim sLength = 0
        Dim msgCardType As String = ""


        ' SATICOの場合、カードタイプ取得しない
        If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.MiddleServer Then
            ' In MiddleServer simple-auth mode no request is sent at all and the step counts as
            ' done.
            Return True
        End If

        ' getCardType runs outside the Try block, so an exception it raises is not turned into
        ' False here and reaches the caller.
        If isSupportAuthDeviceCard() Then
            msgCardType = getCardType()
        End If

        ' An empty msgCardType is passed on when card devices are unsupported.
        Try
            ' メソッド呼び出し
            myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_In", Req)
            Dim ret As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("GetDevicePermanentSetting_AuthDevice_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                log("GetAuthDeviceSetting", True)
                ' The card type read earlier is handed to the parser along with the reply.
                iRet = CMessageUtility.SetAuthDevice(ret, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, msgCardType)

                If iRet = False Then
                    Return False
                End If
            Else
                ' Nack(エラーの場合)
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' AuthLocalDevice機能が未サポートでも続行するため警告扱い
                ' Return Falseは行わない
                GetOpenApiError()
                log("GetAuthDeviceSetting", False)
                ' Unlike the other reads, a Nack returns True after m_Fault is set, so callers
                ' must check m_Fault rather than the return value to see that the read failed.
                Return True
            End If

        Catch ex As Exception
            ' Exceptions in the request or parsing still give False.
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' Writes DeviceData's AuthDeviceSetting to the device unless its AuthDataType is None. One
    ''' specific device error is accepted as success.
    ''' </summary>
    Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean

        Dim sStartNumber As Integer = 0
        Dim sLength As Integer = 0

        Try
            ' 認証がなしの場合、設定を書き込まない
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = CAuthDeviceSetting.AuthDataTypeEnum.None Then
                ' With no auth data type, nothing is sent, and this counts as success.
                Return True
            End If

            ' The fragment is built only from the setting object and the namespace, with no device
            ' feature flags.
            Dim Msg As String = CMessageUtility.GetAuthDeviceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, _
                                                                            Me.m_MessageNamespace)
            ' Placeholders: {0} auth key, {1} lock key, {2} setting fragment.
            Dim Req = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, Msg)

            ' メソッド呼び出し
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", Req)
            Dim ret As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                log("WriteAuthDeviceSetting", True)
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' 旧SATICO認証したMFPの場合CardTypeエラーは無視する
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                log("WriteAuthDeviceSetting", False)

                ' Exact, case-sensitive match on the device's error text. Only this message turns
                ' a Nack into True, and any other wording returns False. If m_Fault, detail or
                ' Result is Nothing, this line throws and the Catch returns False.
                If "CardType can be only updatable by ConfigFile".Equals(m_Fault.detail.Result.ErrorDescription) Then
                    Return True
                End If

                Return False
            End If

        Catch ex As Exception
            ' Unlike the Ack/Nack path, a failure here is logged before returning.
            log("WriteAuthDeviceSetting", False)
            Return False
        End Try

        Return True
    End Function

#End Region

#Region "Write Authentication Permanent Setting Sequence"
    ''' <summary>
    ''' Writes the Authentication setting from m_targetDevice.DeviceData. It builds the same setting
    ''' fragment as WriteDevicePermanentSetting_Authentication but places RequestItem first, never
    ''' removes the ActiveDirectoryTicket element, and sends length 1000 instead of 0.
    ''' </summary>
    Public Function WriteAuthentication() As Boolean
        Dim sStartNumber As Integer = 0
        Dim sLength As Integer = CInt(1000)

        Try
            'メッセージ作成
            Dim _AuthSetting As CAuthSetting = Me.m_targetDevice.DeviceData.Authentication.AuthSetting

            ' The IP-filter decision comes from the target device's own IsAllowIPFilterSetting
            ' flag.
            Dim AuthSettingMsg As String = CMessageUtility.GetAuthSettingMessage(_AuthSetting, Me.m_MessageNamespace, Me.m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting)

            ' Placeholders: {0} auth key, {1} lock key, {2} setting fragment, all within a single
            ' request element.
            Dim Req = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                            & "<LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, AuthSettingMsg)

            ' メソッド呼び出し
            myLogger.XmlLog("WriteAuthentication_In", Req)
            Dim ret As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("WriteAuthentication_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

        ' 正常処理終了
        Return True

    End Function

    ''' <summary>
    ''' Same write, but the AuthSetting comes from the passed _Device while this instance's
    ''' m_AuthKey and m_LockKey are used. The caller's CanNoAuthPrintFilter takes the place of the
    ''' device's IP-filter flag.
    ''' </summary>
    Public Function WriteAuthentication(_Device As CDevice, CanNoAuthPrintFilter As Boolean) As Boolean
        Dim sStartNumber As Integer = 0
        Dim sLength As Integer = CInt(1000)

        Try
            'メッセージ作成
            Dim _AuthSetting As CAuthSetting = _Device.DeviceData.Authentication.AuthSetting
            ' The caller's flag decides what GetAuthSettingMessage includes, so the message can
            ' differ from the one built for the same setting by the parameterless overload.
            Dim AuthSettingMsg As String = CMessageUtility.GetAuthSettingMessage(_AuthSetting, Me.m_MessageNamespace, CanNoAuthPrintFilter)
            Dim Req = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem>" _
                                    & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                                    & "<LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, AuthSettingMsg)

            ' メソッド呼び出し
            myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", Req)
            Dim ret As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", sStartNumber, sLength, Req)
            myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", ret)
            m_Response = ret

            ' レスポンスがAckメッセージの場合
            If CMessageUtility.IsAck(ret, Me.m_MessageNamespace) Then
                log("SetAuthPermanentSetting", True)
            Else
                ' Nackの場合
                m_Fault = CMessageUtility.GetFault(ret, Me.m_MessageNamespace)
                ' OpenAPIでエラーが発生した場合、強制終了する
                GetOpenApiError()
                log("SetAuthPermanentSetting", False)
                Return False
            End If
        Catch ex As Exception
            log("SetAuthPermanentSetting", False)
            Return False
        End Try

        ' 正常処理終了
        Return True

    End Function
#End Region

End Class
End Namespace

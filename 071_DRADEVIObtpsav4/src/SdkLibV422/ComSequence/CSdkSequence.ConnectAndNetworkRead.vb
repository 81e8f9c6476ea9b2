' Reads and writes device settings over the device's XML request API, as steps of a longer
' sequence held by this class. Connect and DisConnect bracket the session, and the reads in
' between embed m_AuthKey and load their parsed results into m_targetDevice.DeviceDataB02. Each
' request follows the same path: build an XML body, send it with m_Req.Request, keep the reply in
' m_Response, then either parse the acknowledged reply or store the fault in m_Fault and call
' GetOpenApiError. The parameterless GetAuthData, GetAddressData and GetNetworkSetting run their
' reader steps in order and stop at the first failure. Their overloads that take a
' StringCollection only append the same API names to a list, except where noted.
Option Strict On

Imports DRADEVIO.BaseLayer.Utility
Imports DRADEVIO.bt.psa.v2.DataObjectV2
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports System.Threading
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.Data

Namespace SdkLibV422.ComSequence


    Partial Public MustInherit Class CSdkSequence


#Region "リードプロジェクト用メンバー変数"

        ''' <summary>
        ''' 管理情報
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_DeviceManagementInfo As CDeviceManagementInfo


        ''' <summary>
        ''' 直近で失敗したapiの名前
        ''' </summary>
        ''' <remarks></remarks>
        Protected m_LastErrorApi As String

#End Region

#Region "シーケンスパーツ（共通）"

        ''' <summary>
        ''' ボックス宛先用の公開ボックスを作成
        ''' </summary>
        ''' <param name="executedCount">作成件数</param>
        ''' <param name="dProgressValue">進捗加算値</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

            ' Returns True without sending anything when the device lacks abbreviation or box
            ' support. These returns come before the Try, so the Finally does not run and the
            ' caller's executedCount keeps whatever value it already had.
            If Not isSupportAbbr() Then
                Return True
            End If

            If Not isSupportBox() Then
                Return True
            End If

            ' boxBegin and boxEnd are passed unchanged to every AppReqCreateUserBox request in the
            ' loop; nothing else in this method reads them.
            Dim boxBegin As Integer = 0
            Dim createdCount As Integer
            Dim boxEnd As Integer = 1000

            ' Counts only acknowledged creations. The Finally copies this count to executedCount,
            ' so the caller sees a partial count when the loop stops early. For example, with
            ' three qualifying entries where the second is rejected, executedCount is 1 and the
            ' method returns False.
            createdCount = 0

            Try

                ' The inner Try turns any exception in the loop into a logged failure. The outer
                ' Try exists only so the count is handed back on every exit path.
                Try

                    ' An index loop is used instead of For Each because the position drives the
                    ' throttling pause below.
                    For index As Integer = 0 To Me.m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1

                        Dim abbr As CAbbr = Me.m_targetDevice.DeviceData.Address.AbbrCollection.Item(index)

                        ' Only entries added in this session (EditFlag Appended) that send to a
                        ' box get a box created; every other entry is skipped with no progress and
                        ' no pause.
                        If abbr.EditFlag = CEnumDefine.EEditFlag.Appended AndAlso abbr.IsSendModeTypeBox() Then

                            ' Progress is advanced and raised before the request is sent, so an
                            ' entry whose creation then fails has still been counted in
                            ' m_ProgressValue.
                            Me.m_ProgressValue += dProgressValue
                            RaiseProgressEvent(Me.m_ProgressValue)

                            ' The box is created as a public user box with automatic creation and
                            ' no overwrite. The entry's box name is escaped with ToSafeHtml before
                            ' insertion, while the auth key and lock key are inserted as they are.
                            Dim xmlBody As String =
                                String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" &
                                              "<OwnerInfo><UserType>Public</UserType></OwnerInfo>" &
                                              "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" &
                                              "<BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute>" &
                                              "<Name>{2}</Name></BoxInfo></AppReqCreateUserBox>",
                                              Me.m_AuthKey, Me.m_LockKey,
                                              CMessageUtility.ToSafeHtml(abbr.SendConfiguration.AddressInfo.BoxMode.Name))

                            myLogger.XmlLog("CreatePublicBoxForAbbr_In", xmlBody)

                            ' The reply is stored in m_Response even when it is a fault, so
                            ' callers can inspect the last device answer after a False result.
                            Dim xmlResponseData As String = m_Req.Request("AppReqCreateUserBox", boxBegin, boxEnd, xmlBody)

                            myLogger.XmlLog("CreatePublicBoxForAbbr_Out", xmlResponseData)

                            Me.m_Response = xmlResponseData

                            If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                                ' 作成成功
                                createdCount += 1

                                ' The box ID returned by the device is written back onto the
                                ' entry's BoxMode, so the in-memory entry now carries the ID
                                ' assigned to the newly created box.
                                Dim boxId As String = CMessageUtility.ExtractBoxID(xmlResponseData, Me.m_MessageNamespace)
                                abbr.SendConfiguration.AddressInfo.BoxMode.BoxID = boxId

                                log("CreatePublicBox", True, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                            Else
                                ' 作成失敗
                                Try
                                    ' Fault parsing is wrapped so that an unparsable fault reply
                                    ' cannot escape. Whether it parses or not, the method logs the
                                    ' failure and returns False, and no later entries are
                                    ' attempted.
                                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception
                                End Try

                                Dim errorDetails As String = ""
                                If Me.m_Fault IsNot Nothing Then
                                    errorDetails = Me.m_Fault.detail.Result.ErrorDetails
                                End If

                                log("CreatePublicBox", False, abbr.SendConfiguration.AddressInfo.BoxMode.Name)
                                Return False
                            End If

                            ' The pause depends on the entry's position in the whole collection,
                            ' not on how many boxes were created. For example, qualifying entries
                            ' at positions 0, 20 and 40 each pause 500 ms after their request,
                            ' while one at position 7 does not pause. Non-qualifying positions
                            ' never reach this check.
                            If index Mod 20 = 0 Then
                                Thread.Sleep(500)
                            End If

                        End If

                    Next

                    ' Reaching the end returns True even if no entry qualified; in that case
                    ' executedCount becomes 0.
                    Return True

                Catch ex As Exception

                    ' An exception from any step, such as the request call or the box-ID
                    ' extraction, is logged with the text "Exception" in place of the box name.
                    log("CreatePublicBox", False, "Exception")
                    Return False

                End Try

            Finally

                ' This runs after either Return inside the Try, so executedCount reflects the
                ' boxes created before a failure or exception.
                executedCount = createdCount

            End Try

        End Function

        ''' <summary>
        ''' 宛先のTSI/転送リンク情報を更新
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean

            ' Only flags are set here; nothing is sent to the device. The method returns False
            ' only if an exception occurs, such as a missing settings object, and any flags set
            ' before that point stay set.
            Dim forwarding As CForwarding
            Dim tsi As CTsi

            Try

                ' The TSI and forwarding settings are read from DeviceDataB02, so that data must
                ' already be loaded from the device before this runs.
                tsi = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                forwarding = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each abbr As CAbbr In Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection

                    ' Only entries marked Deleted are examined. A deleted entry that is still
                    ' referenced by the TSI or forwarding settings gets the matching flag set to
                    ' True.
                    If abbr.EditFlag = CEnumDefine.EEditFlag.Deleted Then

                        If tsi.IsLinkedToAbbr(abbr.AbbrNo) Then
                            ' Flags are only ever raised here, never cleared, so a True value left
                            ' from an earlier call survives even if the link no longer exists.
                            abbr.IsLinkedToTsi = True
                        End If

                        If forwarding.IsLinkedToAbbr(abbr.AbbrNo) Then
                            abbr.IsLinkedToForward = True
                        End If

                    End If

                Next

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' プリンタジョブ蓄積モードと部門管理モードが競合するか
        ''' </summary>
        ''' <returns>競合する場合True</returns>
        ''' <remarks></remarks>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean

            ' A conflict needs all four conditions: simple authentication in track-account mode,
            ' track mode without user authentication, auth-device support, and printer job store
            ' mode switched on. Failing any one of them returns False.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If

            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If

            ' The device support check is reached only after both authentication-setting checks
            ' have passed.
            If Not isSupportAuthDevice() Then
                Return False
            End If

            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>
        ''' 添付ファイル名を取得
        ''' </summary>
        ''' <param name="coreName">基本名</param>
        ''' <returns>ファイル名</returns>
        ''' <remarks></remarks>
        Private Function getAttachFileName(ByVal coreName As String) As String

            ' Builds a path in m_DataFolder from the core name, the host address with dots turned
            ' into underscores, and a random number. For example, folder D, core name Abbr and
            ' host a.b.c give "D\Abbr_a_b_c_N.txt", where N is a non-negative value from
            ' m_rnd.Next(). The random part is not checked for uniqueness.
            Dim fileName As String =
                String.Format(Me.m_DataFolder & "\{0}_{1}_{2}.txt",
                              coreName,
                              Me.m_DeviceManagementInfo.HostAddress.Replace(".", "_"),
                              Me.m_rnd.Next())

            Return fileName

        End Function

        ''' <summary>
        ''' 接続
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">管理情報</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' The HTTP version query and the request initialisation must both succeed before any
            ' XML request is sent. Their failures are the only ones in Connect that record an API
            ' name in m_LastErrorApi.
            If Not GetOpenApiVersionByHttp() Then
                Me.m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            If Not InitAppReq() Then
                Me.m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' With SSL on, only SslPort is updated; with SSL off, only Port is updated. The other
            ' port field keeps its earlier value.
            If Me.m_Ssl Then
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                Me.m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
            Else
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                Me.m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
            End If

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' The admin password is escaped with SecurityElement.Escape, so characters such as <
            ' and & cannot break the XML body.
            Dim xmlBody As String =
                String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType>" &
                              "<Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>",
                              System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password), 60)

            wlanBegin = 0
            wlanEnd = 0

            Try

                ' The logged copy uses asterisks in place of the password; the real body sent to
                ' the device is never logged.
                myLogger.XmlLog("Connect_In",
                                String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType>" &
                                              "<Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>",
                                              "********"))

                ' The auth key is cleared before the confirm request. The confirm body carries no
                ' auth key, and this method does not set a new one.
                Me.m_AuthKey = ""

                Dim xmlResponseData As String = m_Req.Request("AppReqConfirmConnect", wlanBegin, wlanEnd, xmlBody)

                Me.m_Response = xmlResponseData

                myLogger.XmlLog("Connect_Out", Me.m_Response)

                ' A non-acknowledged reply stores the fault, calls GetOpenApiError and returns
                ' False. Here GetFault is not wrapped, so a parse error lands in the Catch and
                ' still returns False, but without a fault object being set.
                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then
                    ' 接続成功
                Else
                    ' 接続失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 切断
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function DisConnect() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' The body is built from the current auth key before the key is blanked, so the device
            ' receives the key that is being closed.
            Dim xmlBody As String =
                String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType>" &
                              "<Password>{1}</Password></OperatorInfo></AppReqDisconnect>",
                              Me.m_AuthKey, System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password))

            wlanBegin = 0
            wlanEnd = 0

            Try

                ' The key is cleared before the request is sent, so it stays empty even when the
                ' disconnect is rejected or throws.
                Me.m_AuthKey = ""

                Dim xmlResponseData As String = m_Req.Request("AppReqDisconnect", wlanBegin, wlanEnd, xmlBody)

                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then
                    ' 切断成功
                Else
                    ' 切断失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 認証データ取得APIの一覧を作成
        ''' </summary>
        ''' <param name="appNameList">API名一覧</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean

            ' Appends the auth API names in the same order that the parameterless GetAuthData runs
            ' them. Keep both overloads in step whenever a reader is added, removed or reordered.
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetPublicUserAuthSetting")

            ' This overload empties the user and track collections while the list is being built,
            ' before any of the listed APIs have run.
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")

            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            appNameList.Add("GetOperationLevelSetting")

            Return True

        End Function

        ''' <summary>
        ''' 認証データを取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthData() As Boolean

            ' Runs each auth reader in sequence and stops at the first failure. Only the
            ' user-counter and track-counter failures set LastError here; other failures leave
            ' LastError to the called reader.
            If Not GetAuthCapability() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_Authentication() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If

            If Not GetPublicUserAuthSetting() Then
                Return False
            End If

            ' Users from any earlier read are removed before GetUserAuthSetting runs, so this
            ' collection is rebuilt from the user readers that follow.
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            If Not GetUserAuthSetting() Then
                Return False
            End If

            If Not GetUserCounter() Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If Not GetUserAuthDataSelect() Then
                Return False
            End If

            If Not GetUserAuthDataSelectForCardType2() Then
                Return False
            End If

            ' The track collection is emptied only after every user step has succeeded, so a
            ' failed user step leaves the previous track data in place.
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()

            If Not GetTrackSetting() Then
                Return False
            End If

            If Not GetTrackCounter() Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            If Not GetOperationLevelSetting() Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' 宛先データ取得APIの一覧を作成
        ''' </summary>
        ''' <param name="appNameList">API名一覧</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean

            ' GetAbbrConfiguration is placed first, matching the parameterless overload, which
            ' reads it before the admin and network settings.
            appNameList.Add("GetAbbrConfiguration")

            ' Unlike the other list builders, this line really reads the admin permanent setting
            ' from the device when it has not been read yet. A failure here sets GET_OPTION and
            ' returns False before the rest of the list is built.
            If Not Me.m_IsReadedAdminSet AndAlso Not GetAdminPermanentSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            ' When the network settings are already marked as read, no network API names are
            ' appended at all. Otherwise the network overload appends all 26 of them here.
            If Not Me.m_IsReadedNetWorkSet AndAlso Not GetNetworkSetting(appNameList) Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If

            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            ' In this list GetAbbrPhoto comes before the three device permanent-setting APIs,
            ' while the parameterless GetAddressData calls it after them.
            appNameList.Add("GetAbbrPhoto")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")

            Return True

        End Function

        ''' <summary>
        ''' 宛先データを取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetAddressData() As Boolean

            ' The abbreviation configuration is read first. The admin and network settings are
            ' then read only if not done before, and the address readers follow in a fixed order,
            ' stopping at the first failure.
            If Not GetAbbrConfiguration() Then
                Return False
            End If

            ' AndAlso short-circuits, so GetAdminPermanentSetting runs only when
            ' m_IsReadedAdminSet is False, and its failure sets GET_OPTION.
            If Not Me.m_IsReadedAdminSet AndAlso Not GetAdminPermanentSetting() Then
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            ' This calls the parameterless network overload, which sends all 26 requests. Its
            ' failure is reported as GET_NETWORKSETTING.
            If Not Me.m_IsReadedNetWorkSet AndAlso Not GetNetworkSetting() Then
                LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If

            If Not GetProgramPageName() Then
                Return False
            End If

            If Not GetProgramKeyConfiguration() Then
                Return False
            End If

            If Not GetDefault_Send() Then
                Return False
            End If

            If Not GetAbbr() Then
                Return False
            End If

            If Not GetGroupAbbr() Then
                Return False
            End If

            If Not GetProgramKey() Then
                Return False
            End If

            If Not GetAbbrSmime() Then
                Return False
            End If

            If Not GetProgramKeySmime() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_Scan() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_FileListStamp() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_HeaderFooterInf() Then
                Return False
            End If

            ' The photo data is read last, after the scan, file-list-stamp and header/footer
            ' settings.
            If Not GetAbbrPhoto() Then
                Return False
            End If

            Return True

        End Function

        ''' <summary>
        ''' ネットワーク設定取得APIの一覧を作成
        ''' </summary>
        ''' <param name="appNameList">API名一覧</param>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting(ByRef appNameList As StringCollection) As Boolean

            ' Appends 26 API names, in the same order the parameterless GetNetworkSetting calls
            ' its readers. The last two are device-info-detail reads that belong to the same
            ' group.
            appNameList.Add("GetNetworkSetting_AppleTalk")
            appNameList.Add("GetNetworkSetting_Bonjour")
            appNameList.Add("GetNetworkSetting_Filtering")
            appNameList.Add("GetNetworkSetting_FtpClient")
            appNameList.Add("GetNetworkSetting_Ftpd")
            appNameList.Add("GetNetworkSetting_Ipp")
            appNameList.Add("GetNetworkSetting_Http")
            appNameList.Add("GetNetworkSetting_Ldap")
            appNameList.Add("GetNetworkSetting_Lpr")
            appNameList.Add("GetNetworkSetting_MailReceive")
            appNameList.Add("GetNetworkSetting_MailReceiveSmtp")
            appNameList.Add("GetNetworkSetting_MailSend")
            appNameList.Add("GetNetworkSetting_NetWare")
            appNameList.Add("GetNetworkSetting_NetworkFax")
            appNameList.Add("GetNetworkSetting_Ntp")
            appNameList.Add("GetNetworkSetting_OpenApi")
            appNameList.Add("GetNetworkSetting_RawPort")
            appNameList.Add("GetNetworkSetting_Slp")
            appNameList.Add("GetNetworkSetting_Smime")
            appNameList.Add("GetNetworkSetting_Snmp")
            appNameList.Add("GetNetworkSetting_TcpipGeneral")
            appNameList.Add("GetNetworkSetting_TcpSocket")
            appNameList.Add("GetNetworkSetting_WebService")
            appNameList.Add("GetNetworkSetting_WindowsNetwork")
            appNameList.Add("GetDeviceInfoDetail_WebDav")
            appNameList.Add("GetDeviceInfoDetail_FaxSetting")

            Return True

        End Function

        ''' <summary>
        ''' ネットワーク設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting() As Boolean

            ' Each failed step writes the same generic "GetNetworkSetting" failure log line and
            ' stops. The log line does not name the failed step, so m_Response and m_Fault from
            ' that step are the only record of which one failed.
            If Not GetNetworkSetting_AppleTalk() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Bonjour() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Filtering() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_FtpClient() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Ftpd() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Ipp() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Http() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Ldap() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Lpr() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_MailReceive() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_MailReceiveSmtp() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_MailSend() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_NetWare() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_NetworkFax() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Ntp() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_OpenApi() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_RawPort() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Slp() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Smime() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_Snmp() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_TcpipGeneral() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_TcpSocket() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_WebService() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetNetworkSetting_WindowsNetwork() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetDeviceInfoDetail_WebDav() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            If Not GetDeviceInfoDetail_FaxSetting() Then
                log("GetNetworkSetting", False)
                Return False
            End If

            ' A success line is logged only after all 26 readers have succeeded.
            log("GetNetworkSetting", True)
            Return True

        End Function

#End Region

#Region "シーケンスパーツ（ネットワーク設定）"

        ''' <summary>
        ''' 基本-Appletalk設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_AppleTalk() As Boolean

            ' This is the pattern shared by every per-section reader below. It sends one
            ' AppReqGetDeviceInfoDetail request whose RequestItem selects the section, with the
            ' session auth key. On an acknowledged reply, the matching SetDeviceNetworkSetting_
            ' parser fills the NetworkSetting of DeviceDataB02.
            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>AppleTalk</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            ' The begin and end arguments are 0 for these single-section reads, as they are for
            ' connect and disconnect.
            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_AppleTalk_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_AppleTalk_Out", xmlResponseData)

                ' If Request throws, this line is never reached, so m_Response keeps the reply
                ' from the previous call.
                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_Appletalk(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    ' On a rejected reply, the fault is stored and GetOpenApiError is called
                    ' before returning False. An exception instead returns False without updating
                    ' m_Fault.
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 基本-Bonjour設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Bonjour() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' Requests the Bonjour section and, on success, parses it into the same NetworkSetting
            ' object that the AppleTalk step filled.
            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bonjour</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Bonjour_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_Bonjour_Out", xmlResponseData)

                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_Bonjour(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 基本-IPv4/IPv6フィルタリング設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Filtering() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' Requests the Filtering section; the parsed result goes through
            ' SetDeviceNetworkSetting_Filtering.
            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Filtering</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Filtering_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_Filtering_Out", xmlResponseData)

                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_Filtering(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    ' As with the other readers, the fault reply is parsed without a local guard.
                    ' A parse exception is caught by the outer Catch, which returns False.
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 基本-FTPクライアント設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_FtpClient() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' Requests the FtpClient section. Its failure stops GetNetworkSetting before the FTP
            ' server section is read.
            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>FtpClient</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_FtpClient_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_FtpClient_Out", xmlResponseData)

                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_FtpClient(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 基本-FTPサーバ設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ftpd() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' Requests the Ftpd section, which is the FTP server side; its parser is
            ' SetDeviceNetworkSetting_Ftpd.
            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ftpd</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Ftpd_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_Ftpd_Out", xmlResponseData)

                Me.m_Response = xmlResponseData

                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_Ftpd(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    ' A rejected Ftpd reply reports its error through GetOpenApiError, and
                    ' GetNetworkSetting then skips IPP and every later section.
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                Return False

            End Try

        End Function

        ''' <summary>
        ''' 基本-IPP設定を取得
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function GetNetworkSetting_Ipp() As Boolean

            Dim wlanBegin As Integer
            Dim wlanEnd As Integer

            ' Requests the Ipp section, the last reader in this group; its result is parsed by
            ' SetDeviceNetworkSetting_Ipp.
            Dim xmlBody As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ipp</RequestItem>" +
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
                              Me.m_AuthKey)

            wlanBegin = 0
            wlanEnd = 0

            Try

                myLogger.XmlLog("GetNetworkSetting_Ipp_In", xmlBody)

                Dim xmlResponseData As String

                xmlResponseData = m_Req.Request("AppReqGetDeviceInfoDetail", wlanBegin, wlanEnd, xmlBody)

                myLogger.XmlLog("GetNetworkSetting_Ipp_Out", xmlResponseData)

                Me.m_Response = xmlResponseData

                ' The acknowledged reply is parsed straight into NetworkSetting; the method
                ' returns True once the parser finishes without an exception.
                If CMessageUtility.IsAck(xmlResponseData, Me.m_MessageNamespace) = True Then

                    ' 取得成功
                    ' XML解析
                    CMessageUtility.SetDeviceNetworkSetting_Ipp(
                        xmlResponseData, Me.m_MessageNamespace,
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' 取得失敗
                    Me.m_Fault = CMessageUtility.GetFault(xmlResponseData, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True

            Catch ex As Exception

                ' Any exception, from the request or from the IPP parser, ends in False without
                ' setting m_Fault.
                Return False

            End Try

        End Function

#End Region


    End Class

End Namespace

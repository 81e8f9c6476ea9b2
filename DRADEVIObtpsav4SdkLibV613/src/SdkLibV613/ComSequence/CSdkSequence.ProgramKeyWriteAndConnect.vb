' Drives request-and-reply exchanges with a device through m_Req for several tasks. These are
' writing program keys (one request per key, or one package with a CSV attachment), paging through
' the user box list, creating public boxes for address book entries, flagging address entries
' linked to TSI or forwarding, and the admin connect and disconnect handshake. Most exchanges
' follow the same steps: log the request XML, send it, log the reply, store it in m_Response,
' check for an ack, and on a nack load m_Fault and call GetOpenApiError. The overloads that take
' an appNameList only queue step names, while the parameterless ones run the same reads directly
' and stop at the first failure.
#Region " Imports "

Imports System.Windows.Forms
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.NetWorkSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.NetWorkSetting.TCPIPSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.NetWorkSetting.Smime
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger
Imports System.Runtime.InteropServices

#End Region

Namespace SdkLibV613.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region " Constant values "
#End Region

#Region " Variables "

#End Region

#Region " Properties "
#End Region

#Region " Methods "
        'ProgramKey設定
        Public Function WriteProgramKeyForUpdate(ByVal pgList As Device.Address.CProgramKeyCollection) As Boolean

            ' プログラムキーに対応していない機種の場合
            If Not Me.isSupportProgramKey() Then
                ' Models without program key support count as success, so a caller chaining
                ' several writes carries on to its next step.
                Return True
            End If


            ' Used only as the label in log calls; the request actually sent is named
            ' AppReqSetProgramKey.
            Const myCommandName As String = "RegistProgramKey"
            Dim errCode As Integer = 0
            Const timeoutInMsec As Integer = 1000
            ' Boolean.ToString gives "True" or "False", and the ToLower calls below turn these
            ' into "false" for Auto and "true" for OverWrite in CreateCondition.
            Dim autoCreateFlag As Boolean = False
            Dim overwriteFlag As Boolean = True
            Dim successforRegistProgramKey As Integer = 0
            Dim failforRegistProgramKey As Integer = 0

            Try
                ' Evaluated once before the loop and passed to every per-key message build.
                Dim IsMac As Boolean = isMactAddress()

                For i As Integer = 0 To pgList.Count - 1
                    Dim msgconent As Device.Address.CProgramKey = pgList(i)
                    ' Only entries whose EditFlag is anything other than Registered are sent;
                    ' Registered entries get no request and no log line.
                    If Not msgconent.EditFlag = Device.Common.CEnumDefine.EEditFlag.Registered Then
                        failforRegistProgramKey = failforRegistProgramKey + 1
                        Dim RegistMsg As String = CMessageUtility.GetProgramKeyMessage(msgconent, m_MessageNamespace, IsMac)
                        ' {0} takes the auth key, {1} and {2} the lower-cased flags, and {3} the
                        ' per-key XML body, which is inserted exactly as GetProgramKeyMessage
                        ' returns it.
                        Const reqbaseData As String = "<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>{3}</AppReqSetProgramKey>"
                        Dim request As String = String.Format(reqbaseData, m_AuthKey, autoCreateFlag.ToString.ToLower, overwriteFlag.ToString.ToLower, RegistMsg)

                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", request)

                        ' One request per key with a 1000 ms timeout, and a rejected key does not
                        ' end the loop.
                        Dim retString As String = m_Req.Request("AppReqSetProgramKey", errCode, timeoutInMsec, request)

                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", retString)
                        ' m_Response is overwritten on each pass, so after the loop it holds only
                        ' the reply for the last key sent.
                        m_Response = retString

                        If CMessageUtility.IsAck(retString, m_MessageNamespace) Then
                            successforRegistProgramKey = successforRegistProgramKey + 1
                            Me.log(myCommandName, True, msgconent.Name)
                        Else
                            ' Fault parsing is wrapped so an unparsable reply is still logged and
                            ' the loop continues. If GetFault throws, m_Fault keeps whatever value
                            ' an earlier call left there.
                            Try
                                m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errCodeStr As String = ""
                            If Not m_Fault Is Nothing Then
                                errCodeStr = m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log(myCommandName, False, msgconent.Name)  'LOG
                        End If

                    End If

                Next

                ' Returns True even when some keys were rejected, because per-key results go only
                ' to the log. False comes only from an exception escaping the loop, for example
                ' while building a message or sending a request.
                Return True
            Catch ex As Exception
                Return False
            Finally

            End Try

        End Function

        'ProgramKey設定 by Package Data

        ''' <summary>
        ''' ProgramKeyをSetPackageDataを使用して設定する
        ''' </summary>
        ''' <param name="pgList">書き込みを行うアドレス帳情報。狭くねり込み済み</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeyByPackage(ByVal pgList As Device.Address.CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean

            ' プログラムキーに対応していない機種の場合
            If Not Me.isSupportProgramKey() Then
                Return True
            End If

            Const myCommandName As String = "SetPackageData"
            Dim errCode As Integer = 0
            Const timeoutInMsec As Integer = 1000
            Dim successforSetPackage As Integer = 0
            Dim failforSetPackage As Integer = 0

            Dim OverWriteFlag As Boolean = True
            Dim smsg As CAppReqSetPackageData = New CAppReqSetPackageData
            ' Temporary attachment path under the data folder. The Finally block deletes it on
            ' every exit path.
            Dim pkgName = Me.getAttachFileName("tmppkgp0") '添付ファイル名
            Dim hSetProgramKeyMsg As Hashtable = New Hashtable
            Dim hFileID As Hashtable = New Hashtable

            Try
                smsg.OperatorInfo.AuthKey = Me.m_AuthKey

                ' With the active-job check on, the request carries no lock key and asks the
                ' device to check running jobs itself. With it off, the request relies on the
                ' m_LockKey already held by this instance.
                If bActiveJobChk = True Then
                    smsg.LockKey = Nothing
                    smsg.ActiveJobCheck = True
                Else
                    smsg.LockKey = m_LockKey
                    smsg.ActiveJobCheck = False
                End If

                smsg.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey

                ' The device is told to report completion back to this host's address and callback
                ' port, because the package is processed after the immediate reply.
                smsg.ReportInfo.Enable = CReportInfo.EnableEnum.On
                smsg.ReportInfo.Address = Me.m_MyAddress
                smsg.ReportInfo.PortNo = Me.m_CurrentCallbackPort

                ' The package adds entries from a CSV attachment, with StartFlag set to Off.
                smsg.Operation = CAppReqSetPackageData.OperationEnum.Add
                smsg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                smsg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' Each package gets the next FileID, and the same number keys m_HashTableFileID
                ' below so a later report can be matched to this data. The increment happens
                ' before the empty check, so an empty list still uses up an id.
                Me.m_FileID += 1
                smsg.FileID = Me.m_FileID

                ' Serialized now, so every property of smsg must already be set above this line.
                Dim req As String = CXmlSerializeUtility.GetSerializedXml(smsg, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' Fills hSetProgramKeyMsg from pgList, using the API major and minor version and
                ' the product name, and receives pkgName as the attachment path.
                CMessageUtility.MakeProgramPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, pkgName, pgList, hSetProgramKeyMsg)

                '空なら何もしない
                If hSetProgramKeyMsg Is Nothing OrElse hSetProgramKeyMsg.Count = 0 Then
                    ' Nothing to write counts as success, and no request is sent. The Finally
                    ' block still removes any file at pkgName.
                    Return True
                End If

                myLogger.XmlLog("WriteProgramKeyByPackage_In", req)

                ' Sends the XML with the attachment at pkgName, and passes the overwrite flag as
                ' True.
                Dim reply As String = Me.m_Req.Request("AppReqSetPackageData", errCode, timeoutInMsec, req, pkgName, OverWriteFlag)

                myLogger.XmlLog("WriteProgramKeyByPackage_Out", reply)
                Me.m_Response = reply

                myLogger.log(pkgName, "WriteProgramKeyByPackage_AttachmentFile", "") '添付ファイル

                '([SetProgramKeyMsg][FileID])
                hFileID.Add("SetProgramKeyMsg", hSetProgramKeyMsg)
                'ハッシュテーブルID＜＞添付ファイル情報はsetPackageData返信後に書き込み（処理に時間がかかる）
                Me.m_HashTableFileID.Item(Me.m_FileID) = hFileID

                If CMessageUtility.IsAck(reply, Me.m_MessageNamespace) Then
                    log(myCommandName, True, Me.GetMessageResource("ProgramKey"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(reply, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    log(myCommandName, False, Me.GetMessageResource("ProgramKey"))
                    ' Unlike the per-key method, a rejection here makes the whole call return
                    ' False.
                    Return False
                End If

                Return True

            Catch ex As Exception
                'CDecive.SetMessageに失敗か、フォルダ作成に失敗か
                Return False
            Finally
                ' Runs after every return in the Try, including the empty-list exit and
                ' exceptions, so the temporary package file is always removed.
                If File.Exists(pkgName) Then
                    File.Delete(pkgName)
                End If
            End Try

        End Function

        ''' <summary>
        ''' アカウント/個別/一括設定後、ユーザーボックスリストを再取得する
        ''' </summary>
        ''' <returns>正常に取得できた場合はTrue、異常があればFalse</returns>
        ''' <remarks></remarks>
        Public Function GetUserBoxList() As Boolean
            'ボックス関連機能が無効なら、処理終了
            If Not Me.isSupportBox() Then
                ' Without box support there is nothing to read, and the call reports success.
                Return True
            End If

            Dim errCode As Integer = 0
            Const timeoutInMsec As Integer = 1000

            Dim req As String = ""
            Dim reply As String = ""
            ' Page size; each request asks for up to 100 boxes.
            Dim boxCount As Integer = 100

            ' The existing user box list is cleared before the first request. If a later page
            ' fails, the list holds only the pages received so far.
            Try
                '一旦クリア
                Me.m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                Dim boxListCount As Integer = 1
                ' Offsets are 1-based, so the first page starts at box 1.
                Dim offset As Integer = 1
                Do
                    '固定の検索条件で取得を実施する
                    req = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", Me.m_AuthKey, offset, boxCount)

                    ' The search condition is fixed to all functional user boxes, and only Start
                    ' and Length change between pages.
                    myLogger.XmlLog("GetUserBoxList_In", req)
                    reply = Me.m_Req.Request("AppReqGetUserBoxList", errCode, timeoutInMsec, req) 'リクエストを送

                    myLogger.XmlLog("GetUserBoxList_Out", reply)
                    Me.m_Response = reply
                    If CMessageUtility.IsAck(reply, Me.m_MessageNamespace) Then
                        Dim getUserBoxListboxCount As Integer = 0
                        ' SetBoxList appends the parsed boxes to the device's list and returns how
                        ' many this page contained.
                        getUserBoxListboxCount = CMessageUtility.SetBoxList(reply, Me.m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' A short page means the end of the list. With 250 boxes, pages at offsets
                        ' 1 and 101 return 100 each, and the page at 201 returns 50 and stops the
                        ' loop. With exactly 200 boxes, a third request at 201 returns 0 and stops
                        ' it.
                        If getUserBoxListboxCount < boxCount Then
                            Exit Do
                        End If
                    Else
                        Me.m_Fault = CMessageUtility.GetFault(reply, Me.m_MessageNamespace)
                        Me.GetOpenApiError()
                        log("GetUserBoxList", False)
                        ' A rejected page aborts the whole read and leaves the partly filled list
                        ' in place.
                        Return False
                    End If

                    ' At most 10 pages, so at most 1000 boxes, are read. After a tenth full page
                    ' the loop ends and the call still reports success.
                    boxListCount = boxListCount + 1
                    ' Derives the next start from the page number; page 2 gives (2-1)*100+1 = 101,
                    ' and page 3 gives 201.
                    offset = (boxListCount - 1) * boxCount + 1
                Loop While boxListCount <= 10


                Me.log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                Me.log("GetUserBoxList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' アドレス帳（単体設定）のボックス送信者登録用の宛先作成を行う
        ''' </summary>
        ''' <returns>正常に取得できた場合はTrue、異常があればFalse</returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            'アドレス帳関連機能が無効なら、処理終了
            If Not Me.isSupportAbbr() Then
                Return True
            End If

            'ボックス関連機能が無効なら、処理終了
            If Not Me.isSupportBox() Then
                ' Both address book and box support are required; if either is missing the call
                ' succeeds with executedCount left unchanged.
                Return True
            End If

            Dim errCode As Integer = 0
            Const timeoutInMsec As Integer = 1000

            Dim ret As Boolean = True '戻り値
            Dim _myReady As Boolean = False '処理結果
            ' Reset at entry, so the count covers only boxes created by this call.
            executedCount = 0 '処理件数を0

            Try
                For i As Integer = 0 To Me.m_targetDevice.DeviceData.Address.AbbrCollection.Count - 1
                    Dim entry As Device.Address.CAbbr = Me.m_targetDevice.DeviceData.Address.AbbrCollection(i)
                    ' Only entries that are not yet Registered and that send to a box need a box
                    ' created.
                    If entry.EditFlag <> Device.Common.CEnumDefine.EEditFlag.Registered AndAlso entry.IsSendModeTypeBox Then

                        ' Progress advances by dProgressValue for each eligible entry before its
                        ' request, so a failed entry still moves the progress value.
                        Me.m_ProgressValue += dProgressValue

                        'イベントで進捗を伝える
                        Me.RaiseProgressEvent(Me.m_ProgressValue)

                        Const reqbaseData As String = "<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><GenFormatAutoCnv>{3}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>"
                        ' The box is created as Public with Auto true and OverWrite false, under
                        ' the held m_LockKey. The box name goes through ToSafeHtml before it is
                        ' inserted into the XML.
                        Dim request As String = String.Format(reqbaseData, Me.m_AuthKey, Me.m_LockKey, CMessageUtility.ToSafeHtml(entry.SendConfiguration.AddressInfo.BoxMode.Name), entry.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv)
                        Dim retString As String

                        Me.myLogger.XmlLog("CreatePublicBoxForAbbr_In", request)

                        retString = Me.m_Req.Request("AppReqCreateUserBox", errCode, timeoutInMsec, request)

                        Me.myLogger.XmlLog("CreatePublicBoxForAbbr_Out", retString)
                        Me.m_Response = retString

                        If CMessageUtility.IsAck(retString, Me.m_MessageNamespace) Then
                            executedCount = executedCount + 1
                            ' The box ID from the reply is written back into the entry's box
                            ' settings, so later writes of that entry carry it.
                            Dim boxID As String = CMessageUtility.ExtractBoxID(retString, Me.m_MessageNamespace)
                            entry.SendConfiguration.AddressInfo.BoxMode.BoxID = boxID
                            Me.log("CreatePublicBox", True, entry.SendConfiguration.AddressInfo.BoxMode.BoxID)  'LOG
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(retString, m_MessageNamespace)
                                Me.GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            Dim errCodeStr As String = ""
                            If Not Me.m_Fault Is Nothing Then
                                errCodeStr = Me.m_Fault.detail.Result.ErrorDetails
                            End If
                            Me.log("CreatePublicBox", False, entry.SendConfiguration.AddressInfo.BoxMode.Name)
                            ' The first rejection ends the call with False; executedCount then
                            ' holds the number of boxes created before it.
                            Return False
                        End If

                        '各20件ごとに0.5秒待機する
                        If i Mod 20 = 0 Then
                            ' The pause depends on the entry's index in the whole collection, not
                            ' on how many boxes were created. It happens only when an eligible
                            ' entry sits at index 0, 20, 40 and so on.
                            System.Threading.Thread.Sleep(500)
                        End If
                    End If
                Next
                _myReady = True '正常終了
            Catch ex As Exception
                Me.log("CreatePublicBox", False, "Exception")
                _myReady = False
            Finally
                '処理件数を返す
                executedCount = executedCount
            End Try

            ' True only when the loop finished with no rejection and no exception.
            ret = _myReady

            Return ret

        End Function

        ''' <summary>ローカルTSI情報をアドレス帳単体設定のアドレス帳へ反映する</summary>
        ''' <returns>成功したらTrue</returns>
        ''' <remarks></remarks>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            ' For entries marked Modified, sets the TSI and forwarding link flags when the device
            ' settings reference that entry's number.
            Try
                Dim tsiParam As Device.AdminSetting.Permanent.CTsi = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                Dim cwParam As Device.AdminSetting.Permanent.Parameter.CForwarding = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each ab As Device.Address.CAbbr In Me.m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If ab.EditFlag = Device.Common.CEnumDefine.EEditFlag.Modified Then
                        If tsiParam.IsLinkedToAbbr(ab.AbbrNo) Then
                            ' Flags are only ever set to True here, never cleared, so an entry
                            ' that was already linked stays linked.
                            ab.IsLinkedToTsi = True
                        End If
                        If cwParam.IsLinkedToAbbr(ab.AbbrNo) Then
                            ab.IsLinkedToForward = True
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        '印刷モードとパーソナル認証（ハイブリット）運用の併用できない機能のチェック
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            ' Returns True only when all four conditions hold: simple auth is TrackAccount, hybrid
            ' user authentication is off, auth devices are supported, and printer job store mode
            ' is on. Each earlier check returns False as soon as its condition fails.
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If

            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                'ハイブリット運用ONなら問題無し
                Return False
            End If

            If Not Me.isSupportAuthDevice Then
                Return False
            End If


            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If

            Return False

        End Function

        ''' <summary>添付ファイル名の生成</summary>
        ''' <param name="coreName">ファイル名のベースとなる名前</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Private Function getAttachFileName(ByVal coreName As String) As String
            ' Dots in the host address become underscores, and a random number is appended. For
            ' core name "tmppkgp0" and host a.b.c.d, the result is <data
            ' folder>\tmppkgp0_a_b_c_d_<random>.txt.
            Return String.Format(Me.m_DataFolder & "\{0}_{1}_{2}.txt", coreName, Me.m_DeviceManagementInfo.HostAddress.Replace(".", "_"), Me.m_rnd.Next)
        End Function

        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            ' The version check and request setup must both succeed before any message is sent.
            ' m_LastErrorApi records which of the two steps failed.
            If Not Me.GetOpenApiVersionByHttp Then
                Me.m_LastErrorApi = "GetOpenApiVersionByHttp"

                Return False
            End If

            If Not Me.InitAppReq Then
                Me.m_LastErrorApi = "InitAppReq"
                Return False
            End If


            ' Records in the management info whether SSL is used, and stores m_Port as either the
            ' SSL port or the plain port.
            If Me.m_Ssl Then
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                Me.m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
            Else
                Me.m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                Me.m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
            End If

            Dim reqbaseDate As String = "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>"
            ' SecurityElement.Escape replaces XML special characters in the password so it cannot
            ' break the request markup.
            Dim req As String = String.Format(reqbaseDate, System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim errCode As Integer = 0
            Dim response As String
            Const timeoutInMsec As Integer = 0
            Dim returnval As Boolean

            Try

                ' Only a copy with the password masked is logged, never the real request.
                myLogger.XmlLog("Connect_In", String.Format(reqbaseDate, "********"))
                'ConfirmConnectではAuthKeyは必須ではない為、制御を外す

                m_AuthKey = ""

                ' m_AuthKey has just been emptied, because confirming the connection needs only
                ' the admin password.
                response = m_Req.Request("AppReqConfirmConnect", errCode, timeoutInMsec, req)

                m_Response = response

                myLogger.XmlLog("Connect_Out", m_Response)

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    Me.GetOpenApiError()

                    Return False
                End If

                Return True

            Catch ex As Exception
                ' When an exception is caught, the function ends without an explicit Return, so it
                ' yields the Boolean default, False.
                returnval = False
            End Try
        End Function

        '------------------------------------------------------------------------------------------------
        ' 機能　：認証キーを破棄する
        '
        ' 返り値：True = 成功、False = 失敗
        '
        ' 機能説明：認証キーを破棄する
        Protected Function DisConnect() As Boolean

            Dim reqbaseDate As String = "<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>"
            ' The request string is built with the current auth key before m_AuthKey is emptied
            ' below, so the key is still sent to the device.
            Dim req As String = String.Format(reqbaseDate, Me.m_AuthKey, System.Security.SecurityElement.Escape(Me.m_DeviceManagementInfo.AdminInfo.Password))
            Dim errCode As Integer = 0
            Dim response As String
            Const timeoutInMsec As Integer = 0

            Try
                ' The key is dropped locally before the request goes out, so it is gone even if
                ' the disconnect fails or throws.
                m_AuthKey = ""

                response = m_Req.Request("AppReqDisconnect", errCode, timeoutInMsec, req)

                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    Me.GetOpenApiError()

                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function


        ''' <summary>
        ''' Only queues step names in the order the direct overload runs them. Unlike that overload,
        ''' it clears the user and track collections at queue time and does not queue
        ''' UpdateCardTypeForMnvZeus5th.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")

            ' Users are cleared before their read is queued, so the later read fills an empty
            ' collection instead of appending to old entries.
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
        ''' Runs each read in order and stops at the first failure. LastError is set here only for
        ''' the user and track counter steps.
        ''' </summary>
        Protected Function GetAuthData() As Boolean

            If Not Me.GetAuthCapability() Then Return False
            If Not Me.GetDevicePermanentSetting_Authentication() Then Return False
            If Not Me.GetDevicePermanentSetting_AuthDevice() Then Return False
            If Not Me.GetConfigFile() Then Return False
            If Not Me.GetPublicUserAuthSetting() Then Return False


            ' Cleared right before GetUserAuthSetting so only entries read now remain.
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If Not Me.GetUserAuthSetting() Then Return False

            If Not Me.GetUserCounter Then
                Me.LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            ' V6.1.3 has no selection of several card types: the auth data is read for the card
            ' type and card type 2.
            If Not Me.GetUserAuthDataSelect Then Return False
            If Not Me.GetUserAuthDataSelectForCardType2 Then Return False

            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If Not Me.GetTrackSetting() Then Return False
            If Not Me.GetTrackCounter Then
                Me.LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            If Not Me.GetOperationLevelSetting Then Return False

            ' Runs only after every read above has succeeded.
            Me.UpdateCardTypeForMnvZeus5th()

            Return True
        End Function


        ''' <summary>
        ''' Queues the address reads, but runs the admin permanent setting read directly, and queues
        ''' the network reads through their own overload. Each of these runs only if that data has
        ''' not already been read.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

            appNameList.Add("GetAbbrConfiguration")

            ' Short-circuit: the read is attempted only when m_IsReadedAdminSet is False, and only
            ' its failure sets GET_OPTION.
            If Not m_IsReadedAdminSet AndAlso Not Me.GetAdminPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If

            If Not m_IsReadedNetWorkSet AndAlso Not Me.GetNetworkSetting(appNameList) Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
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
            appNameList.Add("GetAbbrPhoto")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")
            Return True
        End Function

        ''' <summary>
        ''' Runs the address reads directly in order and stops at the first failure. GetAbbrPhoto
        ''' runs after the scan and stamp settings here, while the queued overload lists it before
        ''' them.
        ''' </summary>
        Protected Function GetAddressData() As Boolean

            If Not Me.GetAbbrConfiguration() Then Return False
            If Not m_IsReadedAdminSet AndAlso Not Me.GetAdminPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            If Not m_IsReadedNetWorkSet AndAlso Not Me.GetNetworkSetting() Then
                Me.LastError = ESDKLIBERROR.GET_NETWORKSETTING
                Return False
            End If
            If Not Me.GetProgramPageName() Then Return False
            If Not Me.GetProgramKeyConfiguration() Then Return False
            If Not Me.GetDefault_Send() Then Return False
            If Not Me.GetAbbr() Then Return False
            If Not Me.GetGroupAbbr() Then Return False
            If Not Me.GetProgramKey() Then Return False
            If Not Me.GetAbbrSmime() Then Return False
            If Not Me.GetProgramKeySmime() Then Return False
            If Not Me.GetDevicePermanentSetting_Scan() Then Return False
            If Not Me.GetDevicePermanentSetting_FileListStamp() Then Return False
            If Not Me.GetDevicePermanentSetting_HeaderFooterInf() Then Return False

            If Not Me.GetAbbrPhoto() Then Return False
            '#11913
            If Not Me.GetAdminPermanentSetting() Then Return False

            Return True
        End Function

        ''' <summary>
        ''' Appends the network setting reads plus the WebDav and fax device detail reads to the
        ''' queue without running them, and always returns True.
        ''' </summary>
        Protected Function GetNetworkSetting(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean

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
            appNameList.Add("GetNetworkSetting_SingleSignOnService")
            appNameList.Add("GetNetworkSetting_AndroidPanel")


            Return True
        End Function
#End Region

    End Class

End Namespace

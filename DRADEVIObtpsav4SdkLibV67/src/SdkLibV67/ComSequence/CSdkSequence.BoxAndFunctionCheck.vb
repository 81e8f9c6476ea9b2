' Sends XML requests to the target device through m_Req and reads the replies to fetch counters,
' the audit-log status and program page names, and to create user boxes or change their owner.
' Every exchange follows one sequence: format the request from m_AuthKey (and m_LockKey for box
' changes), log it with the keys masked, call m_Req.Request, log the raw reply and keep it in
' m_Response, then test it with CMessageUtility.IsAck. On an ack, data from the reply is copied
' into the target device structures or into the CBoxInfo entries. Otherwise the fault is stored in
' m_Fault and GetOpenApiError runs. The box loops stop at the first refused box. Small helpers
' decide which authentication modes are active, check ID and key strings, and strip an element
' pair from XML text.
Imports System.Threading
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports DRADEVIO.OpenAPISDK
Imports DRADEVIO.OpenAPISDK.BaseLayer.MessageManager
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV67
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV67.Device.Box
Imports DRADEVIO.bt.psa.v4.DataConvertV67
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.SdkLibV67.Logger

Namespace SdkLibV67.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "変数定義"

#Region "Logger"
#End Region

#End Region

#Region "Event"

#Region "> ProgressChanged"
#End Region

#End Region

#Region "コマンドシーケンス"

#Region "> 個別コマンド実施"

#Region "BySize取得  GetCounter_BySize"
        ''' <summary>
        ''' BySize取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounter_BySize() As Boolean
            ' リクエストXML作成
            Const HEADER_STR As String = "<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>"
            ' The request carries only the session auth key, and the fixed RequestItem value
            ' BySize selects which counter group the device returns.
            Dim request As String = String.Format(HEADER_STR, m_AuthKey)
            ' Both limits are zero here, while the page-name and box methods pass 1000 retries;
            ' m_Req.Request decides what these values mean.
            Dim maxWaitTime As Integer = 0
            Dim maxRetryTimes As Integer = 0
            Try
                ' The request is logged through MaskSessionKeys so the key elements show as ****,
                ' but the reply at the next log call is written exactly as received.
                myLogger.XmlLog("GetCounter_BySize_In", MaskSessionKeys(request))
                ' メッセージ交換の実行
                Dim response As String
                response = m_Req.Request("AppReqGetCounterInfo", maxWaitTime, maxRetryTimes, request)
                myLogger.XmlLog("GetCounter_BySize_Out", response)
                ' m_Response keeps the raw reply even when this method returns False, so a caller
                ' can inspect the last exchange afterwards.
                m_Response = response

                ' Only an ack counts as success; any other reply is parsed as a fault below.
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' 正常応答完了
                    ' レスポンスから情報抽出
                    If CMessageUtility.SetCounter_BySize(response, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                        ' If SetCounter_BySize cannot fill the target device's CounterInfo, the
                        ' method returns False without logging and without setting LastError.
                        Return (False)
                    End If
                    log("GetCounterSize", True)
                Else
                    ' 異常応答？
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' m_Fault is assigned first so that GetOpenApiError works on this reply's
                    ' fault and not on an earlier one.
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    ' LastError is set only on the fault-reply path; the exception path below
                    ' leaves it unchanged.
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return (False)
                End If

                Return (True)
            Catch ex As Exception
                ' 例外発生
                log("GetCounterSize", False)
                ' Any exception raised by the request, the parsing or a missing target device
                ' object is caught and turned into False.
                Return (False)
            End Try
        End Function
#End Region

#Region "ボックス一覧取得  GetBoxData"
        ''' <summary>
        ''' ボックス一覧取得
        ''' </summary>
        ''' <param name="_MaxNumberOfBox">ボックス数(Session.maxNumberOfBox)</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean

            '------------------------------------------------------------------ 
            ' ユーザボックスリスト取得
            '------------------------------------------------------------------
            If GetUserBoxList() = False Then
                ' When GetUserBoxList fails, LastError is overwritten with GET_BOX, replacing any
                ' earlier value.
                LastError = ESDKLIBERROR.GET_BOX
                Return (False)
            End If

            Return (True)
        End Function
#End Region

#Region "GetAuditLogStatus"
        ''' <summary>
        ''' GetAuditLogStatus
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            Const HEADER_STR As String = "<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>"
            ' The same exchange pattern as GetCounter_BySize, with a request that has no item
            ' selector.
            Dim request As String = String.Format(HEADER_STR, m_AuthKey)
            Dim maxWaitTime As Integer = 0
            Dim maxRetryTimes As Integer = 0
            Try

                ' The key elements are masked in the logged request; the reply is logged unmasked.
                myLogger.XmlLog("GetAuditLogStatus_In", MaskSessionKeys(request))
                Dim response As String
                response = m_Req.Request("AppReqGetLogStatus", maxWaitTime, maxRetryTimes, request)
                myLogger.XmlLog("GetAuditLogStatus_Out", response)
                m_Response = response

                Dim strStatus As String
                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' SetAuditLogStatus returns the status as text, and an empty string means
                    ' nothing could be extracted.
                    strStatus = CMessageUtility.SetAuditLogStatus(response, m_MessageNamespace)
                    If strStatus = "" Then
                        log("GetAuditLogStatus", False)
                        ' On an empty status the method returns False, does not set LastError, and
                        ' leaves res as the caller passed it.
                        Return (False)
                    Else
                        log("GetAuditLogStatus", True)

                        ' The matches are exact and case-sensitive. For example, a reply text
                        ' "NearFull" matches no branch, so res keeps its old value while the
                        ' method still logs success and returns True.
                        If strStatus = "Unknown" Then
                            res = EAuditLogStatus.Unknown
                        ElseIf strStatus = "Normal" Then
                            res = EAuditLogStatus.Normal
                        ElseIf strStatus = "Full" Then
                            res = EAuditLogStatus.Full
                        ElseIf strStatus = "Nearfull" Then
                            res = EAuditLogStatus.NearFull
                        End If

                    End If
                    ' Any non-empty status text reaches this line, whether or not it mapped to an
                    ' enum value.
                    Return (True)
                Else
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' GetOpenApiError runs after m_Fault has been set from this reply.
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return (False)
                End If

            Catch ex As Exception
                log("GetAuditLogStatus", False)
                ' Exceptions are swallowed and reported as False, and res is left unchanged.
                Return (False)
            End Try
        End Function
#End Region

#Region "プログラムページ名取得  GetProgramPageName"
        ''' <summary>
        ''' プログラムページ名取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramPageName() As Boolean
            If Not isSupportAbbr() Then
                ' A device without isSupportAbbr skips the exchange and counts as success, so
                ' callers need not check support first.
                Return (True)
            End If

            ' リクエストXML作成
            Const HEADER_STR As String = "<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramPageName>"
            Dim request As String = String.Format(HEADER_STR, m_AuthKey)
            Dim maxWaitTime As Integer = 0
            ' This method allows 1000 retries, while the counter and audit-log requests pass zero.
            Dim maxRetryTimes As Integer = 1000
            Try
                ' The key is masked before logging, the same as in the other requests.
                myLogger.XmlLog("GetProgramPageName_In", MaskSessionKeys(request))
                ' メッセージ交換の実行
                Dim response As String
                response = m_Req.Request("AppReqGetProgramPageName", maxWaitTime, maxRetryTimes, request)
                myLogger.XmlLog("GetProgramPageName_Out", response)
                m_Response = response

                If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' 正常応答完了
                    ' レスポンスから情報抽出
                    If CMessageUtility.SetProgramPageNameInf(response, m_MessageNamespace, _
                                                                    m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then
                        ' The parsed names go into DeviceDataB02.Address.ProgramPageNameInf of the
                        ' target device. If parsing fails, the method returns False without
                        ' setting LastError.
                        Return (False)
                    End If
                    log("GetProgramPageName", True)
                Else
                    ' 異常応答？
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    ' A fault reply from the device is reported as GET_OPTION.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return (False)
                End If

                Return (True)
            Catch ex As Exception
                ' 例外発生
                log("GetProgramPageName", False)
                ' Exceptions give False without touching LastError.
                Return (False)
            End Try
        End Function
#End Region

#Region "Tag削除"
        ''' <summary>
        ''' Tag削除
        ''' </summary>
        ''' <param name="xmlString">XMLデータ</param>
        ''' <param name="deleteTag">対象のTag名</param>
        ''' <returns>対象のTaｸ名が示すデータを削除したXML</returns>
        ''' <remarks></remarks>
        Public Function delTag(ByVal xmlString As String, _
                               ByVal deleteTag As String) As String
            Dim iStart As Integer = 0
            Dim iEnd As Integer = 0
            Dim dst As String = ""
            ' タグの整形
            If Not deleteTag.StartsWith("<", StringComparison.Ordinal) Then
                ' A bare name such as "Name" becomes "<Name>". A value already starting with "<"
                ' is used as given, so it must be an exact opening tag with no attributes for the
                ' closing tag built below to match.
                deleteTag = "<" & deleteTag & ">"
            End If
            '開始タグ検索
            iStart = xmlString.IndexOf(deleteTag)
            ' 終了タグ置換
            dst = deleteTag
            ' Inserting "/" after the first character turns "<Name>" into "</Name>".
            dst = dst.Insert(1, "/")
            ' 終了タグ検索
            iEnd = xmlString.IndexOf(dst) + dst.Length
            ' 開終了タグ間を削除
            xmlString = xmlString.Remove(iStart, iEnd - iStart)
            ' Only the first pair is removed, including both tags. For example, with
            ' "<A><Name>x</Name><B/></A>" and "Name", iStart is 3, "</Name>" starts at 10, iEnd is
            ' 10 + 7 = 17, and Remove(3, 14) leaves "<A><B/></A>".
            Return (xmlString)
        End Function

#End Region

#Region "ユーザー認証機能が動作しているか確認"
        ''' <summary>
        ''' ユーザー認証機能が動作しているか確認
        ''' ・いずれかの認証機能が動作⇒true
        ''' ・全て動作していない⇒false
        ''' </summary>
        Protected Function isPublicOn(ByVal target As UserAuth.CAuthSetting) As Boolean

            ' True when either check reports an active mode; UserAuthAndTrack satisfies both
            ' checks.
            If isUserAuthOn(target) = False AndAlso isTrackManagementOn(target) = False Then
                ' 外部・内部いずれも動作していない
                Return (False)
            End If

            Return (True)

        End Function
#End Region

#Region "User認証機能が動作しているか確認"
        ''' <summary>
        ''' User認証機能が動作しているか確認
        ''' ・User認証機能が動作⇒true
        ''' ・User認証機能が動作していない⇒false
        ''' </summary>
        Protected Function isUserAuthOn(ByVal target As UserAuth.CAuthSetting) As Boolean

            ' UserAuth and UserAuthAndTrack count as user authentication being active.
            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
                Return (True)
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return (True)
            End If


            ' Every other SimpleAuthenticateMode value, including the track-only modes, gives
            ' False.
            Return (False)

        End Function
#End Region

#Region "TrackManagement機能が動作しているか確認"
        ''' <summary>
        ''' TrackManagement機能が動作しているか確認
        ''' ・TrackManagement機能が動作⇒true
        ''' ・TrackManagement機能が動作していない⇒false
        ''' </summary>
        Protected Function isTrackManagementOn(ByVal target As UserAuth.CAuthSetting) As Boolean

            ' TrackAccount, TrackPasswordOnly and UserAuthAndTrack count as track management being
            ' active.
            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return (True)
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
                Return (True)
            End If

            If target.SimpleAuthenticateMode = UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return (True)
            End If

            ' All other modes, including UserAuth alone, give False.
            Return (False)

        End Function
#End Region

#Region "Userボックスのボックスタイプ変更(Group -> Public)"
        ''' <summary>
        ''' Userボックスのボックスタイプ変更(Group -> Public)
        ''' </summary>
        ''' <param name="oUserBoxList">ボックス一覧</param>
        ''' <returns>True:正常終了　False:エラー終了</returns>
        ''' <remarks>
        ''' Userボックスのボックスタイプを変更(Group -> Public)するメソッド
        ''' </remarks>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As CUserBoxList) As Boolean
            Dim maxWaitTime As Integer = 0
            ' Each box change may be retried up to 1000 times inside m_Req.Request.
            Dim maxRetryTimes As Integer = 1000

            Dim rtn As Boolean = True
            Dim context As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The progress text is the resource message followed by "position/total". For example,
            ' the third entry of a 10-box list shows message & "3/10".
            Dim contextCount As String = "/" + CStr(oUserBoxList.Count)

            ' ユーザーボックスの変更
            Try
                ' The position counts every entry, but progress is raised only for Group boxes, so
                ' the numbers shown can skip values.
                For index As Integer = 0 To oUserBoxList.Count - 1
                    Dim userBox As CBoxInfo = oUserBoxList(index)

                    '■ Group ⇒ Public に変更
                    If userBox.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' This event is raised only for entries whose Attribute is exactly
                        ' "Group"; other boxes get no request.
                        RaiseEvent NowExcutingStatus(context & CStr(index + 1) & contextCount)

                        ' リクエストXML作成
                        Dim request As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{2}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, userBox.BoxID)
                        ' The request needs both m_AuthKey and m_LockKey. The new owner is fixed
                        ' to Public with ServerIndex and TrackID 1, and only BoxID varies.
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", MaskSessionKeys(request))
                        Dim response As String = m_Req.Request("AppReqChangeUserBoxOwner", maxWaitTime, maxRetryTimes, request)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", response)
                        m_Response = response

                        ' The first refused change ends the loop through Exit For. Boxes changed
                        ' before it stay Public, and the method returns False.
                        If Not CMessageUtility.IsAck(response, m_MessageNamespace) Then
                            ' 正常応答以外の場合
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                            rtn = False
                            log("ChangeBoxTypeToPublic", False, userBox.BoxID, "Public")
                            Exit For
                        End If
                        ' Each changed box is logged with its ID and the new type.
                        log("ChangeBoxTypeToPublic", True, userBox.BoxID, "Public")

                    End If

                Next
            Catch ex As Exception
                ' 例外発生
                rtn = False
                ' An exception is logged with "Exception" in place of a box ID, and the loop stops
                ' at that point.
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

            ' True only if every Group box in the list got an ack.
            Return rtn

        End Function
#End Region

#Region "Privateボックス生成"
        ''' <summary>
        ''' Privateボックス生成
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <param name="_BoxNameToUserName"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePrivateBox(ByVal _UserBoxList As CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            ' A device without box support skips creation and reports success.
            If Not isSupportBox() Then
                Return (True)
            End If

            Dim maxWaitTime As Integer = 0
            Dim maxRetryTimes As Integer = 1000

            Dim rtn As Boolean = True
            Dim flag_privateOther As Boolean = False
            Dim cntPvtOther As Integer = 0
            ' ユーザーボックス情報
            Dim userBox As CBoxInfo
            Dim boxID As String

            Dim context As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            ' The progress denominator is the full list count, and progress is raised for every
            ' entry before its request.
            Dim contextCount As String = "/" + CStr(_UserBoxList.Count)

            Try
                ' One Private box is created per list entry, in list order, and each entry's BoxID
                ' is replaced with the ID the device assigns.
                For index As Integer = 0 To _UserBoxList.Count - 1
                    Dim request As String
                    Dim response As String
                    Dim userName As String

                    RaiseEvent NowExcutingStatus(context & CStr(index + 1) & contextCount)
                    userBox = _UserBoxList(index)

                    ' Other Private リクエストXML作成
                    If _BoxNameToUserName Then
                        ' BoxNameToUserName設定
                        userName = GetBoxNameToUserName(userBox.CreateInf.UserName)
                        ' The owner UserName is escaped with ToSafeHtml. The box Name is whatever
                        ' GetBoxNameToUserName returns for that user name, inserted without
                        ' further escaping.
                        request = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, _
                                                CMessageUtility.ToSafeHtml(userBox.CreateInf.UserName), userName)
                    Else
                        ' Without the flag, the box is named after the entry's current BoxID. Both
                        ' variants send BoxID 1 with Auto true, so the real ID comes back in the
                        ' reply.
                        request = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, _
                                                CMessageUtility.ToSafeHtml(userBox.CreateInf.UserName), userBox.BoxID)
                    End If
                    ' Both key elements are masked in the logged request.
                    myLogger.XmlLog("CreatePrivateBox_In", MaskSessionKeys(request))
                    response = m_Req.Request("AppReqCreateUserBox", maxWaitTime, maxRetryTimes, request)
                    myLogger.XmlLog("CreatePrivateBox_Out", response)
                    ' m_Response keeps the last reply, so after a failure it holds the reply for
                    ' the box that failed.
                    m_Response = response

                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' 正常応答完了
                        ' レスポンスから情報抽出
                        boxID = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)

                        ' ユーザーボックス情報に格納
                        userBox.BoxID = boxID
                        ' The ID from ExtractBoxID has been stored in userBox.BoxID, replacing the
                        ' value that may have been used as the box name.
                        log("CreatePrivateBox", True, userBox.CreateInf.UserName)
                    Else
                        ' Error Logging
                        Try
                            ' Fault parsing sits in its own Try so that a reply GetFault cannot
                            ' parse still ends in the normal False return.
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim errCode As String = ""
                        If Not m_Fault Is Nothing Then
                            errCode = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePrivateBox", False, userBox.CreateInf.UserName)
                        ' The first refused box ends the method at once. Boxes created earlier
                        ' remain, and LastError is not set here.
                        Return (False)
                    End If

                    ' Because index Mod 20 = 0, the 500 ms pause follows entries 0, 20, 40 and so
                    ' on. A 45-entry list therefore pauses three times, after its 1st, 21st and
                    ' 41st boxes.
                    If index Mod 20 = 0 Then
                        Thread.Sleep(500)
                    End If
                Next
                ' Reached only when every entry got an ack; an empty list returns True with no
                ' requests.
                Return (True)
            Catch ex As Exception
                ' Error Logging
                log("CreatePrivateBox", False, "Exception")
                Return (False)
            Finally
                ' The Finally block runs on every exit path, including the early Return False.
                userBox = Nothing
            End Try

        End Function
#End Region

#Region "Publicボックス生成"
        ''' <summary>
        ''' Publicボックス生成
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList) As Boolean
            ' Both isSupportAbbr and isSupportBox must hold; if either fails, no request is sent
            ' and the result is True.
            If Not isSupportAbbr() Then
                Return (True)
            End If
            If Not isSupportBox() Then
                Return (True)
            End If

            Dim maxWaitTime As Integer = 0
            Dim maxRetryTimes As Integer = 1000

            Dim rtn As Boolean = True
            Dim flag_privateOther As Boolean = False
            Dim cntPvtOther As Integer = 0
            Dim boxID As String

            Dim context As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            ' The progress denominator is the full list count, and progress is shown for every
            ' entry.
            Dim contextCount As String = "/" + CStr(_UserBoxList.Count)

            Try
                ' Each list entry becomes one Public box, created in list order.
                For index As Integer = 0 To _UserBoxList.Count - 1

                    ' ユーザーボックス情報
                    Dim userBox As CBoxInfo
                    RaiseEvent NowExcutingStatus(context & CStr(index + 1) & contextCount)
                    userBox = _UserBoxList(index)

                    Dim request As String
                    Dim response As String

                    ' Other Public リクエストXML作成
                    request = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, _
                                            CMessageUtility.ToSafeHtml(userBox.ComInf.BoxName), CMessageUtility.ToSafeHtml(userBox.ComInf.BoxName), userBox.GenFormatAutoCnv)
                    ' The escaped BoxName is used both as the owner UserName and as the box Name.
                    ' GenFormatAutoCnv is inserted by String.Format's default text conversion.
                    myLogger.XmlLog("CreatePublicBox_In", MaskSessionKeys(request))
                    response = m_Req.Request("AppReqCreateUserBox", maxWaitTime, maxRetryTimes, request)
                    myLogger.XmlLog("CreatePublicBox_Out", response)
                    m_Response = response
                    ' On an ack, the ID the device assigned replaces the entry's BoxID.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' 正常応答完了

                        ' レスポンスから情報抽出
                        boxID = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)

                        ' ユーザーボックス情報に格納
                        userBox.BoxID = boxID

                        ' Success is logged with the box name, since the device ID was not known
                        ' before this reply.
                        log("CreatePublicBox", True, userBox.ComInf.BoxName)
                    Else
                        ' Error Logging
                        Try
                            ' A reply that GetFault cannot parse is caught here so the method
                            ' still returns False normally.
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim errCode As String = ""
                        If Not m_Fault Is Nothing Then
                            errCode = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, userBox.ComInf.BoxName)
                        ' The first failure stops the loop, and boxes already created are left in
                        ' place.
                        Return (False)
                    End If
                    ' The same throttling as CreatePrivateBox applies: a 500 ms pause after every
                    ' entry whose index is a multiple of 20.
                    If (index Mod 20 = 0) Then
                        Thread.Sleep(500)
                    End If
                Next
                ' An empty list returns True without contacting the device.
                Return (True)
            Catch ex As Exception
                ' Error Logging
                log("CreatePublicBox", False, "Exception")
                Return (False)
            Finally
            End Try

        End Function

#End Region

#Region "Publicボックス生成(BOXID取得付)"
        ''' <summary>
        ''' Publicボックス生成
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <param name="_UserBoxId"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As CUserBoxList, ByRef _UserBoxId As String) As Boolean
            ' This overload has the same support checks; when support is missing, _UserBoxId is
            ' not assigned.
            If Not isSupportAbbr() Then
                Return (True)
            End If
            If Not isSupportBox() Then
                Return (True)
            End If

            Dim maxWaitTime As Integer = 0
            Dim maxRetryTimes As Integer = 1000

            Dim rtn As Boolean = True
            Dim flag_privateOther As Boolean = False
            Dim cntPvtOther As Integer = 0
            Dim boxID As String

            Dim context As String = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            ' The progress text combines the resource message with "position/total".
            Dim contextCount As String = "/" + CStr(_UserBoxList.Count)

            Try
                For index As Integer = 0 To _UserBoxList.Count - 1

                    ' ユーザーボックス情報
                    Dim userBox As CBoxInfo
                    RaiseEvent NowExcutingStatus(context & CStr(index + 1) & contextCount)
                    userBox = _UserBoxList(index)

                    Dim request As String
                    Dim response As String

                    ' Other Public リクエストXML作成
                    request = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, _
                                            CMessageUtility.ToSafeHtml(userBox.ComInf.BoxName), CMessageUtility.ToSafeHtml(userBox.ComInf.BoxName), userBox.GenFormatAutoCnv)
                    myLogger.XmlLog("CreatePublicBox_In", MaskSessionKeys(request))
                    response = m_Req.Request("AppReqCreateUserBox", maxWaitTime, maxRetryTimes, request)
                    myLogger.XmlLog("CreatePublicBox_Out", response)
                    m_Response = response
                    ' Only an ack reply assigns an ID; a fault reply leaves the entry and
                    ' _UserBoxId untouched.
                    If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' 正常応答完了

                        ' レスポンスから情報抽出
                        boxID = CMessageUtility.ExtractBoxID(response, m_MessageNamespace)

                        ' ユーザーボックス情報に格納
                        userBox.BoxID = boxID
                        ' _UserBoxId is overwritten for each created box. After a full run it
                        ' holds the last entry's ID; after a failure it holds the ID of the last
                        ' box created before the failure; for an empty list it keeps the caller's
                        ' value.
                        _UserBoxId = boxID

                        log("CreatePublicBox", True, userBox.ComInf.BoxName)
                    Else
                        ' Error Logging
                        Try
                            m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        Dim errCode As String = ""
                        If Not m_Fault Is Nothing Then
                            errCode = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, userBox.ComInf.BoxName)
                        ' Failure returns at once, with the same fault handling as the other
                        ' overload.
                        Return (False)
                    End If
                    ' The pause follows indices 0, 20, 40 and so on.
                    If (index Mod 20 = 0) Then
                        Thread.Sleep(500)
                    End If
                Next
                ' Every entry got an ack by this point.
                Return (True)
            Catch ex As Exception
                ' Error Logging
                log("CreatePublicBox", False, "Exception")
                Return (False)
            Finally
            End Try

        End Function
#End Region

#Region "IDが正しいか確認"
        ''' <summary>
        ''' IDが正しいか確認。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isGoodId(ByVal id As String) As Boolean

            ' IDがNothing/null
            If id Is Nothing Then
                ' Nothing is rejected as an ID.
                Return (False)
            End If

            ' IDが空文字
            If "".Equals(id) Then
                ' An empty string is rejected.
                Return (False)
            End If

            ' IDが0
            If "0".Equals(id) Then
                ' Only the exact text "0" is rejected; "00" or " 0" pass, because the comparison
                ' is ordinal string equality.
                Return (False)
            End If

            ' Any other non-empty text counts as a valid ID.
            Return (True)

        End Function

#End Region

#Region "Keyが正しいか確認"
        ''' <summary>
        ''' Keyが正しいか確認
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isGoodKey(ByVal key As String) As Boolean

            ' keyがNothing/null
            If key Is Nothing Then
                ' Nothing is rejected as a key.
                Return (False)
            End If

            ' keyが空文字
            If "".Equals(key) Then
                ' Unlike isGoodId, the text "0" is accepted as a key.
                Return (False)
            End If

            ' Any non-empty string is accepted, with no trimming.
            Return (True)

        End Function
#End Region

#Region "ログ出力用キー伏せ字"
        ''' <summary>
        ''' ログ出力用にAuthKey・LockKeyを伏せ字にする
        ''' </summary>
        ''' <param name="xml">リクエストXML</param>
        ''' <returns>キーを伏せ字にしたXML</returns>
        ''' <remarks></remarks>
        Private Function MaskSessionKeys(ByVal xml As String) As String
            If xml Is Nothing Then
                ' A Nothing input is returned as is, so the callers' logging never hits a null
                ' Replace.
                Return xml
            End If
            ' Only an element whose content equals the current m_AuthKey exactly is masked, so a
            ' request built with a different key value is logged unchanged.
            xml = xml.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>****</AuthKey>")
            ' Requests without a LockKey element are unaffected. Replies are never passed through
            ' this method, so anything they echo is logged as received.
            xml = xml.Replace("<LockKey>" & m_LockKey & "</LockKey>", "<LockKey>****</LockKey>")
            Return xml
        End Function
#End Region

#End Region

#End Region

    End Class
End Namespace

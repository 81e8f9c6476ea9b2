' Reads box, counter, audit-log and program-page-name data from the device and changes or creates
' user boxes, by sending XML requests through m_Req.Request. Each request carries m_AuthKey, and
' the write operations also carry m_LockKey. Every request and reply is logged, and the reply is
' stored in m_Response. When CMessageUtility.IsAck accepts a reply, the data is parsed into
' m_targetDevice; otherwise m_Fault is filled and GetOpenApiError runs before the method returns
' False. The batch operations walk a CUserBoxList, raise NowExcutingStatus for progress, stop at
' the first rejected box, and pause every twenty items while creating boxes.
Imports System.Threading
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Job.CondVPParam
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataConvertV62.Convert
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports DRADEVIO.bt.psa.v4.Utility


Namespace SdkLibV62.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Variables"
#End Region

#Region "Event"
#End Region

#Region "GetDeviceInfo"
        ''' <summary>
        ''' BOXの設定情報を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetBoxConfiguration() As Boolean

            Dim Req As String = String.Format("<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>", m_AuthKey)
            Dim TimeOut As Integer = 0
            Dim Port As Integer = 0
            Dim Res As String

            Try
                myLogger.XmlLog("GetBoxConfiguration_In", Req)
                Res = m_Req.Request("AppReqGetBoxConfiguration", Port, TimeOut, Req)
                myLogger.XmlLog("GetBoxConfiguration_Out", Res)
                ' m_Response is set before the ack check, so the raw reply stays available to
                ' callers whether the call succeeds or fails.
                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    ' If parsing into BoxConfigurationInfo fails, the method returns False without
                    ' logging and without setting LastError, which differs from the fault branch
                    ' below.
                    If Utility.CMessageUtility.SetBoxConfiguration(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False Then Return False
                    log("GetBoxConfiguration", True)
                Else
                    ' The fault is read first so that GetOpenApiError can work from m_Fault.
                    ' LastError is set only on this device-rejection path.
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetBoxConfiguration", False)
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' Exceptions from the request, the logging or the parsing end here as False.
                ' LastError is left as it was.
                log("GetBoxConfiguration", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' カウンタ情報を取得します。（トータル カウンタ情報と、用紙サイズ別 カウンタ情報の両方）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounter() As Boolean

            ' The total counters are fetched first. If they fail, the by-size request is never
            ' sent, so a False result does not say which of the two stages failed.
            If GetCounter_Total() = False Then Return False
            If GetCounter_BySize() = False Then Return False

            Return True

        End Function

        ''' <summary>
        ''' カウンタ情報を取得します。（トータル カウンタ情報）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounter_Total() As Boolean
            ' Uses the same message name as GetCounter_BySize. Only the RequestItem value, Total
            ' here and BySize there, tells the device which counters to return.
            Dim Req As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
            Dim TimeOut As Integer = 0
            Dim Port As Integer = 0
            Dim Res As String
            Try
                myLogger.XmlLog("GetCounter_Total_In", Req)
                Res = m_Req.Request("AppReqGetCounterInfo", Port, TimeOut, Req)
                myLogger.XmlLog("GetCounter_Total_Out", Res)
                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    ' Writes into the same CounterInfo object that GetCounter_BySize fills, so the
                    ' two calls together build one counter record.
                    If Utility.CMessageUtility.SetCounter_Total(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then Return False
                    log("GetCounterTotal", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterTotal", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetCounterTotal", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' カウンタ情報を取得します。（用紙サイズ別 カウンタ情報）
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounter_BySize() As Boolean
            Dim Req As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>", m_AuthKey)
            Dim TimeOut As Integer = 0
            Dim Port As Integer = 0
            Dim Res As String
            Try
                myLogger.XmlLog("GetCounter_BySize_In", Req)
                Res = m_Req.Request("AppReqGetCounterInfo", Port, TimeOut, Req)
                myLogger.XmlLog("GetCounter_BySize_Out", Res)
                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    ' Fills the per-size part of the CounterInfo object that GetCounter_Total
                    ' already filled.
                    If Utility.CMessageUtility.SetCounter_BySize(Res, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then Return False
                    log("GetCounterSize", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetCounterSize", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetCounterSize", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' BOXデータを取得します。
        ''' </summary>
        ''' <param name="_MaxNumberOfBox">利用可能なBoxの最大数</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
            '-----------------------------------------------------------------------
            ' BOX一覧取得
            '-----------------------------------------------------------------------
            Dim resultUserBoxListGet As Boolean

            ' All of the work is done by GetUserBoxList. This method only turns its failure into
            ' LastError GET_BOX.
            resultUserBoxListGet = GetUserBoxList()

            If resultUserBoxListGet = False Then
                ' BOXデータの取得に失敗
                LastError = ESDKLIBERROR.GET_BOX
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Reads the audit log status. It returns True with the value in res on success, and False
        ''' on an empty parse result, a device fault or an exception.
        ''' </summary>
        Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
            Dim Req As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", m_AuthKey)
            Dim TimeOut As Integer = 0
            Dim Port As Integer = 0
            Try
                myLogger.XmlLog("GetAuditLogStatus_In", Req)
                Dim ResStr As String = m_Req.Request("AppReqGetLogStatus", Port, TimeOut, Req)
                myLogger.XmlLog("GetAuditLogStatus_Out", ResStr)
                m_Response = ResStr

                If CMessageUtility.IsAck(ResStr, m_MessageNamespace) Then
                    Dim status As String = CMessageUtility.SetAuditLogStatus(ResStr, m_MessageNamespace)
                    ' An empty status string from the parser counts as failure. In that case it is
                    ' logged, but no fault or LastError is recorded.
                    If status = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    End If

                    log("GetAuditLogStatus", True)
                    ' Only the exact strings Unknown, Normal, Full and Nearfull are mapped. Any
                    ' other string leaves res as the caller passed it and still returns True.
                    If status = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf (status = "Normal") Then
                        res = EAuditLogStatus.Normal
                    ElseIf (status = "Full") Then
                        res = EAuditLogStatus.Full
                    ElseIf (status = "Nearfull") Then
                        res = EAuditLogStatus.NearFull
                    End If
                    Return True
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(ResStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetAuditLogStatus", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If

            Catch ex As Exception
                log("GetAuditLogStatus", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' User Box プログラム/転送先 (ワンタッチ) 名称一覧を取得します。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetProgramPageName() As Boolean
            ' On a device without abbreviation support, no request is sent and the call reports
            ' success, so callers can run it unconditionally.
            If Not isSupportAbbr() Then Return True

            Dim Req As String = String.Format("<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramPageName>", m_AuthKey)
            Dim TimeOut As Integer = 1000
            Dim Port As Integer = 0
            Dim Res As String
            Try
                myLogger.XmlLog("GetProgramPageName_In", Req)
                Res = m_Req.Request("AppReqGetProgramPageName", Port, TimeOut, Req)
                myLogger.XmlLog("GetProgramPageName_Out", Res)
                m_Response = Res

                If CMessageUtility.IsAck(Res, m_MessageNamespace) Then
                    ' The parsed names go into Address.ProgramPageNameInf. A parse failure returns
                    ' False without setting LastError.
                    If Utility.CMessageUtility.SetProgramPageNameInf(Res, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then Return False
                    log("GetProgramPageName", True)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(Res, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetProgramPageName", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                Return True
            Catch ex As Exception
                log("GetProgramPageName", False)
                Return False
            End Try
        End Function
#End Region


#Region "ChangeOwner"

        ''' <summary>
        ''' 文字列に含まれる特定のタグとその内容をすべて削除します。
        ''' </summary>
        ''' <param name="xmlString">特定タグを含む文字列</param>
        ''' <param name="deleteTag">特定の削除タグ</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String

            Dim tag_s As Integer = 0
            Dim tag_e As Integer = 0
            Dim closeTag As String = ""

            ' A tag given without the angle bracket, such as "b", is turned into "<b>". A value
            ' that already starts with "<" is used exactly as given, so it must be a complete
            ' opening tag.
            If Left(deleteTag, 1) <> "<" Then
                deleteTag = "<" & deleteTag & ">"
            End If

            ' Example: for xmlString "<a><b>x</b></a>" and deleteTag "b", tag_s is 3 and closeTag
            ' becomes "</b>", built by inserting "/" after the first character.
            tag_s = xmlString.IndexOf(deleteTag)
            closeTag = deleteTag
            closeTag = closeTag.Insert(1, "/")

            ' Continuing the example, the first "</b>" is at index 7, so tag_e is 7 + 4 = 11, the
            ' index just past the closing tag.
            tag_e = xmlString.IndexOf(closeTag) + closeTag.Length


            ' Removes 11 - 3 = 8 characters, which leaves "<a></a>". Only the span from the first
            ' opening tag to the end of the first closing tag is removed.
            xmlString = xmlString.Remove(tag_s, tag_e - tag_s)

            Return xmlString

        End Function

        ''' <summary>
        ''' ユーザ認証もしくはトラック管理のどちらかがONであればtrue
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isPublicOn(ByVal target As CAuthSetting) As Boolean
            ' Returns False only when neither check is on. Because UserAuthAndTrack passes both
            ' checks, it makes this True as well.
            If Not isUserAuthOn(target) AndAlso Not isTrackManagementOn(target) Then Return False

            Return True
        End Function

        ''' <summary>
        ''' ユーザ認証ONであればtrue
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isUserAuthOn(ByVal target As CAuthSetting) As Boolean
            ' Only UserAuth and UserAuthAndTrack count as user authentication. Every other mode returns
            ' False.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True
            Return False
        End Function

        ''' <summary>
        ''' トラック管理ONであればtrue
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isTrackManagementOn(ByVal target As CAuthSetting) As Boolean
            ' UserAuthAndTrack appears here as well as in isUserAuthOn, so that mode counts as both user
            ' authentication and track management.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True
            Return False
        End Function

        ''' <summary>
        ''' BOXタイプ Group→Public へ変更します。
        ''' </summary>
        ''' <param name="oUserBoxList">UserBoxList</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As Device.Box.CUserBoxList) As Boolean
            Dim tmp As String
            Dim TimeOut As Integer = 1000
            Dim Port As Integer = 0
            Dim isAck As Boolean = True
            Dim excutingStatus As String
            Dim statusSuffix As String

            excutingStatus = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' The progress denominator is the size of the whole list, including boxes that are
            ' skipped because they are not Group boxes.
            statusSuffix = "/" & oUserBoxList.Count

            Try
                For i As Integer = 0 To oUserBoxList.Count - 1
                    Dim tmpBox As DataObjectV62.Device.Box.CBoxInfo = oUserBoxList.Item(i)
                    ' Only boxes whose attribute is exactly "Group" are sent. All other boxes are
                    ' passed over without a request or a log entry.
                    If tmpBox.ComInf.BoxAttribute.Attribute = "Group" Then
                        ' The addition binds tighter than &, so i + 1 is computed first. With 5
                        ' boxes where only the third is a Group box, a single status "…3/5" is
                        ' raised.
                        RaiseEvent NowExcutingStatus(excutingStatus & i + 1 & statusSuffix)
                        ' The new owner values (UserType and UserName Public, ServerIndex 1,
                        ' TrackID 1) are fixed. Only the box ID changes from one request to the
                        ' next.
                        Dim Rq As String = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{2}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", m_AuthKey, m_LockKey, tmpBox.BoxID)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", Rq)
                        tmp = m_Req.Request("AppReqChangeUserBoxOwner", Port, TimeOut, Rq)
                        myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", tmp)
                        m_Response = tmp
                        If Utility.CMessageUtility.IsAck(tmp, m_MessageNamespace) = False Then
                            m_Fault = CMessageUtility.GetFault(tmp, m_MessageNamespace)
                            GetOpenApiError()
                            isAck = False
                            log("ChangeBoxTypeToPublic", False, tmpBox.BoxID, "Public")
                            ' The loop stops at the first rejected box. Boxes already changed
                            ' earlier in the list stay changed, and the False result does not say
                            ' how many succeeded.
                            Exit For
                        End If
                        log("ChangeBoxTypeToPublic", True, tmpBox.BoxID, "Public")
                    End If
                Next
            Catch ex As Exception
                isAck = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try
            Return isAck
        End Function

        ''' <summary>
        ''' 個人鑑BOXを作成します。作成したBOX情報から_UserBoxListのBoxIDを更新します。
        ''' </summary>
        ''' <param name="_UserBoxList">作成するBOX情報一覧</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePrivateBox(ByVal _UserBoxList As Device.Box.CUserBoxList, ByVal _BoxNameToUserName As Boolean) As Boolean
            ' Without box support, the method reports success and sends nothing, so the items in
            ' _UserBoxList keep their existing BoxIDs.
            If Not isSupportBox() Then Return True
            Dim tmp As String
            Dim NewBoxID As String
            Dim CreateBoxInfo As Device.Box.CBoxInfo
            Dim TimeOut As Integer = 1000
            Dim Port As Integer = 0
            Dim isAck As Boolean = True
            Dim excutingStatus As String
            Dim statusSuffix As String

            excutingStatus = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            ' Progress is raised for every item before its request, for example "…1/3", "…2/3",
            ' "…3/3" for a three-item list.
            statusSuffix = "/" & _UserBoxList.Count

            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(excutingStatus & i + 1 & statusSuffix)
                    CreateBoxInfo = _UserBoxList.Item(i)

                    '登録名とUser名を同一としてBoxを作成する場合
                    If _BoxNameToUserName Then
                        Dim convertBoxName As String = GetBoxNameToUserName(CreateBoxInfo.CreateInf.UserName)
                        ' The owner user name is escaped with ToSafeHtml before being inserted.
                        ' The request sets Auto true and OverWrite false, and sends BoxID 1.
                        Dim Rq As String = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(CreateBoxInfo.CreateInf.UserName), convertBoxName)
                        myLogger.XmlLog("CreatePrivateBox_In", Rq)
                        tmp = m_Req.Request("AppReqCreateUserBox", Port, TimeOut, Rq)
                        myLogger.XmlLog("CreatePrivateBox_Out", tmp)
                        m_Response = tmp

                    Else
                        Dim Rq As String = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(CreateBoxInfo.CreateInf.UserName), CreateBoxInfo.BoxID)
                        myLogger.XmlLog("CreatePrivateBox_In", Rq)
                        tmp = m_Req.Request("AppReqCreateUserBox", Port, TimeOut, Rq)
                        myLogger.XmlLog("CreatePrivateBox_Out", tmp)
                        m_Response = tmp
                    End If

                    'レスポンス送信
                    If Utility.CMessageUtility.IsAck(tmp, m_MessageNamespace) Then
                        ' The ID returned by the device replaces BoxID on the item taken from the
                        ' list, so callers read the created IDs back from _UserBoxList.
                        NewBoxID = CMessageUtility.ExtractBoxID(tmp, m_MessageNamespace)
                        CreateBoxInfo.BoxID = NewBoxID
                        ' ログ記録
                        log("CreatePrivateBox", True, CreateBoxInfo.CreateInf.UserName)
                    Else
                        ' Fault extraction runs in its own Try whose errors are ignored, so a
                        ' reply that cannot be parsed still reaches the log and the stop below.
                        Try
                            m_Fault = CMessageUtility.GetFault(tmp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errdetail As String = ""
                        If Not m_Fault Is Nothing Then
                            errdetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePrivateBox", False, CreateBoxInfo.CreateInf.UserName)
                        isAck = False
                        ' Creation stops at the first rejection. Boxes created before it remain on
                        ' the device, and their list items already hold the new IDs.
                        Exit For
                    End If

                    ' 20個毎にちょっとだけ休み
                    If i Mod 20 = 0 Then
                        Thread.Sleep(500)
                    End If
                Next
            Catch ex As Exception
                log("CreatePrivateBox", False, "Exception")
                isAck = False
            Finally
                CreateBoxInfo = Nothing
            End Try

            Return isAck
        End Function

        ''' <summary>
        ''' 公共BOXを作成します。作成したBOX情報から_UserBoxListのBoxIDを更新します。
        ''' </summary>
        ''' <param name="_UserBoxList">作成するBOX情報一覧</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBox(ByVal _UserBoxList As Device.Box.CUserBoxList) As Boolean
            ' Both abbreviation and box support are needed. If either is missing, the method
            ' returns True without creating anything.
            If Not isSupportAbbr() Then Return True
            If Not isSupportBox() Then Return True
            Dim tmp As String
            Dim NewBoxID As String
            Dim CreateBoxInfo As Device.Box.CBoxInfo
            Dim TimeOut As Integer = 1000
            Dim Port As Integer = 0
            Dim isAck As Boolean = True
            Dim excutingStatus As String
            Dim statusSuffix As String

            excutingStatus = CResourceUtility.GetResourceMessage("CreateUserBoxPublicMsg")
            statusSuffix = "/" & _UserBoxList.Count

            Try
                For i As Integer = 0 To _UserBoxList.Count - 1
                    RaiseEvent NowExcutingStatus(excutingStatus & i + 1 & statusSuffix)
                    CreateBoxInfo = _UserBoxList.Item(i)

                    ' The escaped box name is used both as the public owner's UserName and as the
                    ' box Name. GenFormatAutoCnv is inserted through String.Format's default
                    ' conversion.
                    Dim Rq As String = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><GenFormatAutoCnv>{4}</GenFormatAutoCnv></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(CreateBoxInfo.ComInf.BoxName), CMessageUtility.ToSafeHtml(CreateBoxInfo.ComInf.BoxName), CreateBoxInfo.GenFormatAutoCnv)
                    myLogger.XmlLog("CreatePublicBox_In", Rq)
                    tmp = m_Req.Request("AppReqCreateUserBox", Port, TimeOut, Rq)
                    myLogger.XmlLog("CreatePublicBox_Out", tmp)
                    m_Response = tmp

                    '応答送信
                    If Utility.CMessageUtility.IsAck(tmp, m_MessageNamespace) Then
                        ' As with private boxes, the item from the list receives the BoxID that
                        ' the device assigned.
                        NewBoxID = CMessageUtility.ExtractBoxID(tmp, m_MessageNamespace)
                        CreateBoxInfo.BoxID = NewBoxID
                        ' ログ記録
                        log("CreatePublicBox", True, CreateBoxInfo.ComInf.BoxName)
                    Else
                        Try
                            m_Fault = CMessageUtility.GetFault(tmp, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        Dim errdetail As String = ""
                        If Not m_Fault Is Nothing Then
                            errdetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("CreatePublicBox", False, CreateBoxInfo.ComInf.BoxName)
                        isAck = False
                        ' The loop stops at the first rejected box. Public boxes created before it
                        ' are kept, and False gives no count of how many were created.
                        Exit For
                    End If

                    ' 20個毎にちょっとだけ休み
                    If i Mod 20 = 0 Then
                        Thread.Sleep(500)
                    End If
                Next
            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                isAck = False
            Finally
            End Try
            Return isAck
        End Function
#End Region


    End Class

End Namespace

' Reads counters, parts status, consumables, box configuration, audit-log status and program page
' names from a device, and changes or creates user boxes, using one repeated XML request and reply
' exchange. Each such operation formats a request that carries m_AuthKey (and also m_LockKey for
' box changes), logs it, sends it through m_Req.Request, then logs the raw reply and stores it in
' m_Response. An acknowledged reply is parsed by CMessageUtility into the shared m_targetDevice
' model; any other reply is stored in m_Fault, followed by a call to GetOpenApiError and an update
' of LastError. Results come back as Boolean, so callers check the return value and then read
' m_targetDevice, m_Response, m_Fault or LastError. GetCounter chains the two counter reads in a
' fixed order, the box loops raise NowExcutingStatus for progress, and the string and
' authentication-mode helpers at the end send nothing.
Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataConvertV521
Imports System.Threading
Namespace SdkLibV521.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "メンバー変数"

#End Region


#Region "通知イベント"
#End Region


        ''' <summary>
        ''' Asks the device for the Hdd part status only; an acknowledged reply is parsed into
        ''' m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd, so callers read the result there
        ''' and use the return value only as success. Returns False on a fault reply, a failed parse
        ''' or any exception.
        ''' </summary>
        Public Function GetDevicePartsStatus_Hdd() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Hdd</RequestItem></AppReqGetDevicePartsStatus>", _
                         m_AuthKey)
            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", xmlString)
                ' MaxListCount and ReqTimeout stay 0 here; GetCounter_Total documents these zero
                ' values as selecting the specification maximum and the default timeout.
                Dim outXml = m_Req.Request("AppReqGetDevicePartsStatus", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", outXml)
                ' The raw reply is kept in m_Response before it is checked, so it stays available
                ' to callers even when this method returns False.
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    ' A False from the parser returns at once without a log entry or a LastError
                    ' change, so LastError keeps whatever value was already there.
                    If CMessageUtility.SetDevicePartsStatus_Hdd(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False Then
                        Return False
                    End If
                Else
                    ' Only the non-ack path captures the fault and sets LastError; m_Fault is
                    ' assigned before GetOpenApiError is called.
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Same exchange as GetDevicePartsStatus_Hdd with RequestItem KeyDevice; the reply fills
        ''' DevicePartStatus.KeyDevice. Failures log under the shared GetDevicePartsStatus label,
        ''' and no success entry is written.
        ''' </summary>
        Public Function GetDevicePartsStatus_KeyDevice() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>KeyDevice</RequestItem></AppReqGetDevicePartsStatus>", _
                         m_AuthKey)
            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetDevicePartsStatus", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetDevicePartsStatus_KeyDevice(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Same exchange as GetDevicePartsStatus_Hdd with RequestItem Rds, filling
        ''' DevicePartStatus.Rds; all three part readers use GET_OPTION, so LastError alone does not
        ''' show which part failed.
        ''' </summary>
        Public Function GetDevicePartsStatus_Rds() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetDevicePartsStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Rds</RequestItem></AppReqGetDevicePartsStatus>", _
                         m_AuthKey)
            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0
            Try
                myLogger.XmlLog("GetDevicePartsStatus_Rds_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetDevicePartsStatus", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetDevicePartsStatus_Rds(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetDevicePartsStatus", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetDevicePartsStatus", False)
                Return False
            End Try
        End Function
        ''' <summary>
        ''' Requests the Consumable detail item with the backup flag and backup password fields
        ''' included, and fills AdminDeviceInfo.ConsumableList from an acknowledged reply.
        ''' </summary>
        Public Function GetConsumableList() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetDeviceInfoDetail><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Consumable</RequestItem><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></AppReqGetDeviceInfoDetail>", _
                  m_AuthKey)
            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0
            Try
                myLogger.XmlLog("GetConsumableList_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetDeviceInfoDetail", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetConsumableList_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetConsumableList(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.ConsumableList) = False Then
                        Return False
                    End If
                    ' Unlike the parts-status readers, this path writes a success log entry after
                    ' a successful parse.
                    log("GetStorageSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetStorageSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetStorageSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Reads the box configuration into DeviceDataB02.DeviceBox.BoxConfigurationInfo; a device
        ''' fault sets LastError to GET_BOX_CONFIG, separate from the GET_OPTION code used by the
        ''' parts and consumable readers.
        ''' </summary>
        Public Function GetBoxConfiguration() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetBoxConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetBoxConfiguration>", _
                                                m_AuthKey)
            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0
            Try
                myLogger.XmlLog("GetBoxConfiguration_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetBoxConfiguration", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetBoxConfiguration_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetBoxConfiguration(outXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False Then
                        Return False
                    End If
                    log("GetBoxConfiguration", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetBoxConfiguration", False)
                    LastError = ESDKLIBERROR.GET_BOX_CONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                log("GetBoxConfiguration", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Counter情報を取得する。
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetCounter() As Boolean
            ' Total runs first and BySize runs only if it succeeds. Both parse into the same
            ' AdminDeviceInfo.CounterInfo object, so a True result means it holds both sets of
            ' counters, while a False from BySize can leave it holding only the totals.
            If GetCounter_Total() = False Then Return False
            If GetCounter_BySize() = False Then Return False
            Return True
        End Function

        ''' <summary>
        ''' Fetches the Total counter item; a device fault sets LastError to GET_COUNTER_TOTAL, so a
        ''' caller of GetCounter can tell which of the two reads was rejected.
        ''' </summary>
        Public Function GetCounter_Total() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Total</RequestItem></AppReqGetCounterInfo>", _
                                                                   m_AuthKey)
            '１ユーザーボックスあたりの最大リスト数。0の場合は仕様の最大値が適用される
            Dim MaxListCount As Integer = 0
            'タイムアウト秒数。0の場合30sが適用される
            Dim ReqTimeout As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_Total_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetCounterInfo", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetCounter_Total_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetCounter_Total(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                        Return False
                    End If
                    log("GetCounterTotal", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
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
        ''' Fetches the BySize counter item into the same CounterInfo that GetCounter_Total fills; a
        ''' device fault sets LastError to GET_COUNTER_SIZE.
        ''' </summary>
        Public Function GetCounter_BySize() As Boolean
            Dim xmlString As String = String.Format("<AppReqGetCounterInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>BySize</RequestItem></AppReqGetCounterInfo>", _
                                                             m_AuthKey)
            '１ユーザーボックスあたりの最大リスト数。0の場合は仕様の最大値が適用される
            Dim MaxListCount As Integer = 0
            'タイムアウト秒数。0の場合30sが適用される
            Dim ReqTimeout As Integer = 0

            Try
                myLogger.XmlLog("GetCounter_BySize_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetCounterInfo", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetCounter_BySize_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetCounter_BySize(outXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                        Return False
                    End If
                    log("GetCounterSize", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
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
        ''' BOXの内容を作成する
        ''' </summary>
        ''' <param name="_MaxNumberOfBox"></param>
        ''' <returns></returns>
        Protected Function GetBoxData(_MaxNumberOfBox As Integer) As Boolean
            ' A False from GetUserBoxList is mapped to LastError GET_BOX, overwriting any
            ' LastError value present at that point.
            If GetUserBoxList() = False Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Reads the audit-log state and maps the device's status text onto EAuditLogStatus through
        ''' the ByRef res. res is written only for the four recognised strings, so the caller should
        ''' initialise it beforehand.
        ''' </summary>
        Protected Overloads Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean

            Dim xmlString As String = String.Format("<AppReqGetLogStatus><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetLogStatus>", _
                                                                    m_AuthKey)

            Dim MaxListCount As Integer = 0
            Dim ReqTimeout As Integer = 0

            Try
                myLogger.XmlLog("GetAuditLogStatus_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetLogStatus", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetAuditLogStatus_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    Dim ret As String
                    ' SetAuditLogStatus returns the status text; an empty string counts as a parse
                    ' failure and returns False without setting LastError.
                    ret = CMessageUtility.SetAuditLogStatus(outXml, m_MessageNamespace)
                    If ret = "" Then
                        log("GetAuditLogStatus", False)
                        Return False
                    End If
                    log("GetAuditLogStatus", True)
                    ' Comparisons are exact and case-sensitive: the device text Nearfull maps to
                    ' NearFull, and any other non-empty text leaves res unchanged while the method
                    ' still returns True. For example, a reply of Full sets res to
                    ' EAuditLogStatus.Full.
                    If ret = "Unknown" Then
                        res = EAuditLogStatus.Unknown
                    ElseIf ret = "Normal" Then
                        res = EAuditLogStatus.Normal
                    ElseIf ret = "Full" Then
                        res = EAuditLogStatus.Full
                    ElseIf ret = "Nearfull" Then
                        res = EAuditLogStatus.NearFull
                    End If
                    Return True
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
                    log("GetAuditLogStatus", False)
                    LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                    Return False
                End If
            Catch ex As System.Exception
                log("GetAuditLogStatus", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Reads program page names into DeviceDataB02.Address.ProgramPageNameInf. When
        ''' isSupportAbbr is False it returns True without sending anything, so True does not
        ''' guarantee that ProgramPageNameInf was refreshed.
        ''' </summary>
        Public Function GetProgramPageName() As Boolean

            '機種ISW16-13では該当のAPI無いため
            If isSupportAbbr() = False Then Return True

            Dim xmlString As String = String.Format("<AppReqGetProgramPageName><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramPageName>", _
                                                                       m_AuthKey)

            Dim MaxListCount As Integer = 0
            ' This request passes 1000 as ReqTimeout instead of the 0 used by the read methods
            ' above.
            Dim ReqTimeout As Integer = 1000

            Try
                myLogger.XmlLog("GetProgramPageName_In", xmlString)
                Dim outXml = m_Req.Request("AppReqGetProgramPageName", MaxListCount, ReqTimeout, xmlString)
                myLogger.XmlLog("GetProgramPageName_Out", outXml)
                m_Response = outXml
                If CMessageUtility.IsAck(outXml, m_MessageNamespace) Then
                    If CMessageUtility.SetProgramPageNameInf(outXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then
                        Return False
                    End If
                    log("GetProgramPageName", True)
                Else
                    m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                    GetOpenApiError() 'End OpeApiLog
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
        ''' <summary>
        ''' xmlStringの中からdeleteTagを削除。
        ''' </summary>
        ''' <param name="xmlString"></param>
        ''' <param name="deleteTag"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function delTag(xmlString As String, deleteTag As String) As String
            ' Removes one element, from its opening tag through a closing tag, and returns the
            ' shortened string. deleteTag may be a bare name or a full tag but must be non-empty;
            ' both tags must occur in xmlString, and the opening tag must appear exactly as <name>
            ' with no attributes to be found.
            Dim tagStartPos As Integer = 0
            Dim tagEndPos As Integer = 0
            Dim tag As String = ""
            '先頭の１文字が"<"でない場合"<"+deleteTagより始める
            If deleteTag.Substring(0, 1) <> "<" Then
                ' A bare name such as b becomes <b>; the closing tag is then formed by inserting a
                ' slash after the first character, giving </b>.
                deleteTag = "<" + deleteTag + ">"
            End If
            tagStartPos = xmlString.IndexOf(deleteTag)
            tag = deleteTag
            tag = tag.Insert(1, "/")
            ' The closing tag is searched from the start of the string, not from tagStartPos, and
            ' adding tag.Length moves the end past it so it is removed too. Example:
            ' <a><b>x</b></a> with deleteTag b gives start 3, closing tag at 7, end 11, and
            ' removing 8 characters from 3 leaves <a></a>.
            tagEndPos = xmlString.IndexOf(tag) + tag.Length

            xmlString = xmlString.Remove(tagStartPos, tagEndPos - tagStartPos)

            Return xmlString

        End Function

        ''' <summary>
        ''' userAuth=uoff,timemanagement=toffの場合False
        ''' 端末上のユーザー認証、日付と時刻の表示をOnもしくはOFFを返す。
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isPublicOn(target As CAuthSetting) As Boolean
            ' Returns False only when the mode counts neither as user authentication nor as track
            ' management; for example TrackPasswordOnly fails isUserAuthOn but passes
            ' isTrackManagementOn, so the result is True.
            If isUserAuthOn(target) = False AndAlso isTrackManagementOn(target) = False Then Return False
            Return True
        End Function
        ''' <summary>
        ''' 端末上で『ユーザー認証』がOnになっているか返す
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isUserAuthOn(target As CAuthSetting) As Boolean
            ' True for the UserAuth and UserAuthAndTrack modes; every other SimpleAuthenticateMode
            ' value gives False.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuth Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True
            Return False
        End Function
        ''' <summary>
        ''' 端末上で『日付と時刻の表示』がOnになっているかどうかを返す
        ''' </summary>
        ''' <param name="target"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Protected Function isTrackManagementOn(target As CAuthSetting) As Boolean
            ' True for TrackAccount, TrackPasswordOnly and UserAuthAndTrack; UserAuthAndTrack is
            ' counted by both this check and isUserAuthOn.
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then Return True
            If target.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then Return True
            Return False
        End Function
        ''' <summary>
        ''' グループBOXを公共BOXに変換する。
        ''' ただし、新しい所有者はPublic
        ''' </summary>
        ''' <param name="oUserBoxList"></param>
        Public Function ChangeBoxTypeGroupToPublic(oUserBoxList As DataObjectV521.Device.Box.CUserBoxList) As Boolean
            '１ユーザーボックスあたりの最大リスト数。0の場合は仕様の最大値が適用される
            Dim MaxListCount As Integer = 0
            'タイムアウト秒数。0の場合30sが適用される
            Dim ReqTimeout As Integer = 1000

            ' The function name doubles as the result variable: it starts True and is cleared on
            ' the first rejected request or on an exception.
            ChangeBoxTypeGroupToPublic = True
            Dim xmlString As String
            Dim strLog As String = CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
            ' Progress text uses the running index over the whole list, so non-Group boxes still
            ' count; with five boxes where only the second and fourth are Group, the status
            ' messages end in 2/5 and 4/5.
            Dim total As String = "/" + oUserBoxList.Count.ToString
            Try
                For index As Integer = 0 To oUserBoxList.Count - 1
                    With oUserBoxList(index)
                        ' Only boxes whose attribute text is exactly Group get a request, each
                        ' asking for the Public user as new owner; every request also carries
                        ' m_LockKey, which must be set before this runs.
                        If .ComInf.BoxAttribute.Attribute = "Group" Then
                            RaiseEvent NowExcutingStatus(strLog & (index + 1).ToString & total)
                            xmlString = String.Format("<AppReqChangeUserBoxOwner><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo><BoxInfo><BoxID>{2}</BoxID></BoxInfo></AppReqChangeUserBoxOwner>", _
                                                                                                     m_AuthKey, m_LockKey, .BoxID)
                            myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", xmlString)
                            Dim outXml = m_Req.Request("AppReqChangeUserBoxOwner", MaxListCount, ReqTimeout, xmlString)
                            myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", outXml)
                            m_Response = outXml
                            If CMessageUtility.IsAck(outXml, m_MessageNamespace) = False Then
                                m_Fault = CMessageUtility.GetFault(outXml, m_MessageNamespace)
                                GetOpenApiError() 'End OpeApiLog
                                ChangeBoxTypeGroupToPublic = False
                                log("ChangeBoxTypeToPublic", False, .BoxID, "Public")
                                ' The loop stops at the first rejection, and owner changes already
                                ' accepted for earlier boxes stay in place.
                                Exit For
                            End If
                            log("ChangeBoxTypeToPublic", True, .BoxID, "Public")
                        End If
                    End With
                Next
            Catch ex As Exception
                ChangeBoxTypeGroupToPublic = False
                log("ChangeBoxTypeToPublic", False, "Exception", "Public")
            End Try

        End Function
        ''' <summary>
        ''' Bug 12645対応
        ''' プライベートボックス作成内部関数
        ''' </summary>
        ''' <param name="_UserBoxList"></param>
        ''' <param name="_BoxNameToUserName">ログインユーザ名と同じ名前のユーザーボックスは作らない</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function CreatePrivateBox(_UserBoxList As DataObjectV521.Device.Box.CUserBoxList, _BoxNameToUserName As Boolean) As Boolean
            ' Creates one private user box per list entry, owned by that entry's
            ' CreateInf.UserName, and writes the ID returned by the device back into each entry's
            ' BoxID, so the list serves as both input and output. Returns True without any request
            ' when isSupportBox is False.
            If isSupportBox() = False Then Return True
            '１ユーザーボックスあたりの最大リスト数。0の場合は仕様の最大値が適用される
            Dim MaxListCount As Integer = 0
            'タイムアウト秒数。0の場合30sが適用される
            Dim ReqTimeout As Integer = 1000
            CreatePrivateBox = True
            Dim xmlString As String
            Dim ResultXML As String
            Dim BoxID As String
            Dim UserName As String = ""
            Dim strLog As String = CResourceUtility.GetResourceMessage("CreateUserBoxMsg")
            Dim total As String = "/" + _UserBoxList.Count.ToString
            Try
                For index As Integer = 0 To _UserBoxList.Count - 1

                    ' Progress is raised for every entry before its request is sent, including an
                    ' entry whose request then fails.
                    RaiseEvent NowExcutingStatus(strLog & (index + 1).ToString & total)

                    With _UserBoxList(index)

                        ' With _BoxNameToUserName set, the box name comes from
                        ' GetBoxNameToUserName applied to the user name; otherwise the entry's
                        ' current BoxID text is sent as the name.
                        If _BoxNameToUserName Then
                            UserName = GetBoxNameToUserName(.CreateInf.UserName)
                            ' The request sets Auto to true and OverWrite to false with a fixed
                            ' BoxID of 1; the created box's ID is taken from the reply below
                            ' rather than from this value.
                            xmlString = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", _
                                                                      m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(.CreateInf.UserName), UserName)
                        Else

                            xmlString = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>User</UserType><UserName>{2}</UserName><TrackID>1</TrackID></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxID>1</BoxID><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Private</Attribute></BoxAttribute><Name>{3}</Name><SearchKey>Other</SearchKey><WellUse>false</WellUse></BoxInfo></AppReqCreateUserBox>", _
                                                                      m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(.CreateInf.UserName), .BoxID)
                        End If
                        myLogger.XmlLog("CreatePrivateBox_In", xmlString)
                        ResultXML = m_Req.Request("AppReqCreateUserBox", MaxListCount, ReqTimeout, xmlString)
                        myLogger.XmlLog("CreatePrivateBox_Out", ResultXML)
                        m_Response = ResultXML
                        If CMessageUtility.IsAck(ResultXML, m_MessageNamespace) Then
                            BoxID = CMessageUtility.ExtractBoxID(ResultXML, m_MessageNamespace)
                            ' Overwriting .BoxID replaces the value that served as the box name in
                            ' the second branch, so a repeated call on the same list would send
                            ' the returned IDs as names.
                            .BoxID = BoxID
                            log("CreatePrivateBox", True, .CreateInf.UserName)
                        Else
                            Dim ErrMsg As String
                            ' Fault retrieval has its own Try so that a reply that cannot be read
                            ' as a fault still reaches the failure log and the return below
                            ' instead of the outer handler.
                            Try
                                m_Fault = CMessageUtility.GetFault(ResultXML, m_MessageNamespace)
                                GetOpenApiError() 'End OpeApiLog
                            Catch ex As Exception
                            End Try
                            ErrMsg = ""

                            If m_Fault IsNot Nothing Then
                                ErrMsg = m_Fault.detail.Result.ErrorDetails
                            End If
                            log("CreatePrivateBox", False, .CreateInf.UserName)
                            ' Returning here stops at the first failed entry; boxes created for
                            ' earlier entries remain and already carry their new BoxID.
                            Return False
                        End If
                        ' Pauses 500 ms after each entry whose index is a multiple of 20, so a run
                        ' of 45 entries sleeps three times, after indexes 0, 20 and 40.
                        If index Mod 20 = 0 Then
                            Thread.Sleep(500)
                        End If
                    End With
                Next
                CreatePrivateBox = True
            Catch ex As Exception
                ' An exception anywhere in the loop ends it with False; entries processed before
                ' it keep their updated BoxID.
                log("CreatePrivateBox", False, "Exception")
                CreatePrivateBox = False
            End Try
        End Function

    End Class
End Namespace

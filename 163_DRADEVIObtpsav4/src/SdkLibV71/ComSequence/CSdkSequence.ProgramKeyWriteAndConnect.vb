' Pushes program keys and public boxes to a device through XML requests, reads its user box list
' page by page, and opens and closes the admin session. Each request method follows the same
' steps: build an XML body from m_AuthKey (and sometimes m_LockKey), log it, send it with
' m_Req.Request, and keep the raw reply in m_Response. A reply that is not an ack, as judged by
' CMessageUtility.IsAck, has its fault copied into m_Fault before GetOpenApiError is called.
' Connect must succeed before the other requests, because they embed m_AuthKey. The auth and
' address readers either run device reads in a fixed order or list their names into a
' StringCollection in that same order.
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV71.Device.ProgramData
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.SdkLibV71.Logger
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Utility.Message.Common
Imports DRADEVIO.bt.psa.v4.Utility.Message.Configurations
Imports DRADEVIO.bt.psa.v4.Utility.Message.Configurations.Network
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.PackageUtilityDefinition
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports System.IO
Imports System.Threading

Namespace SdkLibV71.ComSequence
    Partial Public MustInherit Class CSdkSequence
        ' ANFFAL-234 Data upload at background
        ' PRODUCT_C_ML_ENHANCE insert
        ' PRODUCT_A_ML_ENHANCE insert
        ' PRODUCT_A_ML_ENHANCE insert end
        ' PRODUCT_A_ML_ENHANCE insert end
#Region "SET"

        ''' <summary>
        ''' Sends each program key as its own AppReqSetProgramKey request, in list order. An empty
        ''' list, or a device without program key support, returns True. When bActiveJobChk is True
        ''' the body carries ActiveJobCheck instead of a lock key; otherwise m_LockKey from an
        ''' earlier lock is sent.
        ''' </summary>
        Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
            If (Me.isSupportProgramKey() = False) Then
                Return True
            End If
            Dim isMnv0025 As Boolean = Me.isMactAddress()

            Dim retBody As String
            Dim req As String
            Dim offset As Integer = 0
            Dim count As Integer = 1000
            Dim isAutoCreateProgramKey As Boolean = False
            Dim onceList As Boolean = True
            Dim item As CProgramKey
            Dim programkey As String
            Dim successfulCount As Integer = 0
            Dim executedCount As Integer = 0
            Dim startMessage As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            Dim wholeMessage As String = "/" & pgList.Count
            Try
                For i As Integer = 0 To pgList.Count - 1
                    ' The status text is the resource message followed by the 1-based position and
                    ' the total, so the third of five keys reports the message then "3/5".
                    RaiseEvent NowExcutingStatus(startMessage & (i + 1) & wholeMessage)
                    item = pgList.Item(i)
                    executedCount += 1
                    ' The key's XML fragment is shaped by the isMactAddress flag read once above,
                    ' and it becomes the last element of the request body.
                    programkey = CMessageUtility.GetProgramKeyMessage(item, m_MessageNamespace, isMnv0025)
                    If (bActiveJobChk = True) Then
                        ' Auto is always false and OverWrite takes onceList. Both are lowered so
                        ' the XML gets "false" and "true" rather than "False" and "True".
                        req = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}</AppReqSetProgramKey>", m_AuthKey, isAutoCreateProgramKey.ToString().ToLower(), onceList.ToString().ToLower(), "true", programkey)
                    Else
                        req = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, isAutoCreateProgramKey.ToString().ToLower(), onceList.ToString().ToLower(), m_LockKey, programkey)
                    End If
                    myLogger.XmlLog("RegistProgramKey_In", req)
                    retBody = m_Req.Request("AppReqSetProgramKey", offset, count, req)
                    myLogger.XmlLog("RegistProgramKey_Out", retBody)
                    m_Response = retBody
                    If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = True) Then
                        successfulCount += 1
                        log("RegistProgramKey", True, item.Name)
                    Else
                        ' Fault parsing is wrapped so that a reply which cannot be parsed as a
                        ' fault still ends in the logged False below, not in the outer exception
                        ' path.
                        Try
                            m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        log("RegistProgramKey", False, item.Name)
                        ' The loop stops at the first rejected key. Keys earlier in the list stay
                        ' written on the device, and later keys are never sent.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                log("RegistProgramKey", False, "Exception")
                Return False
            Finally
                item = Nothing
            End Try
        End Function


        ''' <summary>
        ''' Sends only keys whose EditFlag is Appended, one request each, with OverWrite true and
        ''' neither a lock key nor an active-job check in the body. Unlike RegistProgramKey, it
        ''' keeps going after a rejected key. It reports success only when every attempted key was
        ''' acked. With no appended keys both counters stay 0, so the result is True.
        ''' </summary>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As CProgramKeyCollection) As Boolean

            If (Me.isSupportProgramKey() = False) Then
                Return True
            End If

            Dim retBody As String
            Dim req As String
            Dim offset As Integer = 0
            Dim count As Integer = 1000
            Dim isAutoCreateProgramKey As Boolean = False
            Dim IsOverwrite As Boolean = True
            Dim item As CProgramKey
            Dim isMnv0025 As Boolean = Me.isMactAddress()
            Dim programkey As String
            Dim successfulCount As Integer = 0
            Dim executedCount As Integer = 0
            Try
                For i As Integer = 0 To pgList.Count - 1
                    item = pgList.Item(i)
                    If item.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        executedCount += 1
                        programkey = CMessageUtility.GetProgramKeyMessage(item, m_MessageNamespace, isMnv0025)
                        req = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>{3}</AppReqSetProgramKey>", m_AuthKey, isAutoCreateProgramKey.ToString().ToLower(), IsOverwrite.ToString().ToLower(), programkey)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", req)
                        retBody = m_Req.Request("AppReqSetProgramKey", offset, count, req)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", retBody)
                        m_Response = retBody
                        If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = True) Then
                            successfulCount += 1
                            ' Entries are logged under the same "RegistProgramKey" name as the
                            ' per-key registration, so log lines from both paths look alike.
                            log("RegistProgramKey", True, item.Name)
                        Else
                            Try
                                m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try
                            log("RegistProgramKey", False, item.Name)
                        End If
                    End If
                Next
                ' Example: three appended keys with one rejected gives 2 against 3, so the result
                ' is False even though two keys were written.
                Return (successfulCount = executedCount)
            Catch ex As Exception
                Return False
            Finally
                item = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Sends all program keys in one AppReqSetPackageData request with a CSV attachment,
        ''' instead of one request per key. The attachment is a temporary file under m_DataFolder.
        ''' The Finally block deletes it on every exit, including the early return when there is
        ''' nothing to send.
        ''' </summary>
        Public Function WriteProgramKeyByPackage(ByVal pgList As CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean

            If (Me.isSupportProgramKey() = False) Then
                Return True
            End If

            Dim retBody As String
            Dim req As String
            Dim offset As Integer = 0
            Dim count As Integer = 1000
            Dim onceList As Boolean = True
            Dim reqPkgData As New CAppReqSetPackageData
            Dim attachFileName As String = Me.getAttachFileName("tmppkgp0")
            Dim progHash As New Hashtable
            Dim HashTableFileID As New Hashtable
            Try
                reqPkgData.OperatorInfo.AuthKey = m_AuthKey
                ' With ActiveJobCheck the lock key is left out; without it, the lock key from an
                ' earlier lock is sent.
                If bActiveJobChk = True Then
                    ' Lock命令を発行しているので省略(or null).
                    reqPkgData.LockKey = Nothing
                    reqPkgData.ActiveJobCheck = True
                Else
                    ' Lock命令を発行していないので省略しない.
                    reqPkgData.LockKey = m_LockKey
                    reqPkgData.ActiveJobCheck = False
                End If

                reqPkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                reqPkgData.ReportInfo.Enable = CReportInfo.EnableEnum.[On]
                ' Reports about this package are addressed to this host's m_MyAddress on the
                ' current callback port.
                reqPkgData.ReportInfo.Address = m_MyAddress
                reqPkgData.ReportInfo.PortNo = m_CurrentCallbackPort
                reqPkgData.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqPkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqPkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is advanced before the package is built, so each call uses a new ID
                ' even when the package turns out empty and is never sent. That ID later keys the
                ' entry stored in m_HashTableFileID.
                m_FileID += 1
                reqPkgData.FileID = m_FileID

                req = CXmlSerializeUtility.GetSerializedXml(reqPkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)


                ' Writes the CSV attachment and fills progHash with what it packed, passing the
                ' OpenAPI version's major and minor numbers and the product name.
                CMessageUtility.MakeProgramPackageData(CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, pgList, progHash)

                '自機からアプレットへ送る内容がなければprogHashは作らない.Fileも送らない.
                If progHash Is Nothing OrElse progHash.Count = 0 Then
                    ' When nothing was packed, no request is sent and no file ID entry is stored,
                    ' yet the call still counts as success.
                    Return True
                End If


                myLogger.XmlLog("WriteProgramKeyByPackage_In", req)
                ' The attachment file is sent together with the serialized XML body in a single
                ' request.
                retBody = m_Req.Request("AppReqSetPackageData", offset, count, req, attachFileName, onceList)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", retBody)
                m_Response = retBody

                ' パッケージデータに含まれるプログラムキーの登録内容をログに記録.
                myLogger.log(attachFileName, "WriteProgramKeyByPackage_AttachmentFile", "")

                ' ANFFAL-234 Data upload at background
                HashTableFileID.Add("SetProgramKeyMsg", progHash)
                ' This package's progHash is stored under m_FileID, wrapped under the key
                ' "SetProgramKeyMsg". It is stored before the reply is checked, so the entry
                ' exists even when the device rejects the package.
                m_HashTableFileID.Item(m_FileID) = HashTableFileID
                If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = True) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    ' Unlike the per-key methods, fault parsing here is not wrapped. A parse
                    ' failure falls into the outer Catch and returns False without the failure log
                    ' line.
                    m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If

                Return True
            Catch ex As Exception

                ' Exceptions end with False and no log entry; the temporary file is still removed
                ' by the Finally block.
                Return False
            Finally
                If (File.Exists(attachFileName)) Then
                    File.Delete(attachFileName)
                End If
            End Try
        End Function

#End Region

#Region "GET/SET"
        ''' <summary>
        ''' Rebuilds the device's user box list from an empty list, asking for boxes in pages of
        ''' 100. At most 10 pages are requested, so at most 1000 boxes are read. The loop ends early
        ''' as soon as a page returns fewer than 100 entries. Devices without box support are
        ''' skipped with True.
        ''' </summary>
        Public Function GetUserBoxList() As Boolean

            'オープンAPI未サポート機では処理を飛ばす
            If (Me.isSupportBox() = False) Then
                Return True
            End If

            Dim req As String
            Dim retBody As String
            Dim offset As Integer = 0
            Dim count As Integer = 1000
            Dim lGetdataCount As Integer = 100

            Try
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
                Dim i As Integer = 1
                While i <= 10
                    ' Start is 1-based: page 1 asks for entries 1 to 100, and page 3 for entries
                    ' 201 to 300.
                    req = String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", m_AuthKey, (((i - 1) * lGetdataCount) + 1), lGetdataCount)
                    myLogger.XmlLog("GetUserBoxList_In", req)
                    retBody = m_Req.Request("AppReqGetUserBoxList", offset, count, req)
                    myLogger.XmlLog("GetUserBoxList_Out", retBody)
                    m_Response = retBody
                    If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = True) Then
                        ' SetBoxList fills UserBoxList from this page and returns a count, which
                        ' decides whether another page is needed.
                        Dim listcount As Integer = CMessageUtility.SetBoxList(retBody, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' A count of 100 or more means more boxes may follow. Any smaller count,
                        ' including zero, ends the loop.
                        If (listcount >= lGetdataCount) Then
                        Else
                            Exit While
                        End If
                    Else
                        ' A rejected page returns False, and the pages already read stay in
                        ' UserBoxList.
                        m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserBoxList", False)
                        Return False
                    End If
                    i += 1
                End While

                log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                log("GetUserBoxList", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Creates a public box on the device for each newly appended abbreviation entry whose send
        ''' mode is a box, and stores the box ID the device returns on that entry. executedCount is
        ''' reset to 0 and counts every box request made, including a rejected one. The loop stops
        ''' at the first rejection. Two device types, and devices without abbreviation support, skip
        ''' the whole step with True.
        ''' </summary>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            If m_targetDevice.IsSparrow_1_2_SFP_Device() Or m_targetDevice.IsSparrow_2_AIO_Device() Then
                Return True
            End If

            ' 送り先パスワード変更確認 : B.7.11.2 -> 3
            If Me.isSupportAbbr() = False Then
                'サポート外のアドレス帳の場合、Public Boxを作成しない
                Return True
            End If
            Dim retBody, req As String
            Dim offset As Integer = 0
            Dim count As Integer = 1000
            Dim lstAbbr As CAbbr
            executedCount = 0
            Dim successfulCount As Integer = 0
            Dim publicBoxID As String

            Try
                Dim abbrList As CAbbrCollection
                ' ANFFAL-234 Data upload at background
                abbrList = m_targetDevice.DeviceData.Address.AbbrCollection
                For i As Integer = 0 To abbrList.Count - 1
                    lstAbbr = abbrList.Item(i)
                    ' ANFFAL-234 Data upload at background
                    If lstAbbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Appended Then

                        If lstAbbr.IsSendModeTypeBox Then
                            executedCount += 1
                            ' Progress advances by dProgressValue for each box request, before the
                            ' request is sent. A rejected box therefore still moves the shared
                            ' progress value.
                            m_ProgressValue += dProgressValue
                            RaiseProgressEvent(m_ProgressValue)
                            ' The box name is passed through ToSafeHtml before it goes into the
                            ' XML. GenFormatAutoCnv and SmbEncryption are inserted as their string
                            ' forms, and box creation uses Auto true with OverWrite false.
                            req = String.Format("<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><OwnerInfo><UserType>Public</UserType></OwnerInfo><CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition><BoxInfo><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute><Name>{2}</Name><GenFormatAutoCnv>{3}</GenFormatAutoCnv><SmbEncryption>{4}</SmbEncryption></BoxInfo></AppReqCreateUserBox>", m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(lstAbbr.SendConfiguration.AddressInfo.BoxMode.Name), lstAbbr.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv, lstAbbr.SendConfiguration.AddressInfo.BoxMode.SmbEncryption)

                            myLogger.XmlLog("CreatePublicBoxForAbbr_In", req)
                            retBody = m_Req.Request("AppReqCreateUserBox", offset, count, req)
                            myLogger.XmlLog("CreatePublicBoxForAbbr_Out", retBody)
                            m_Response = retBody
                            If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = True) Then
                                successfulCount += 1
                                ' The new box ID is read from the ack reply and written onto the
                                ' entry's box mode settings, replacing the ID held there before.
                                publicBoxID = CMessageUtility.ExtractBoxID(retBody, m_MessageNamespace)

                                lstAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID = publicBoxID
                                log("CreatePublicBox", True, lstAbbr.SendConfiguration.AddressInfo.BoxMode.BoxID)
                            Else
                                Try
                                    m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                                    GetOpenApiError()
                                Catch ex As Exception

                                End Try

                                log("CreatePublicBox", False, lstAbbr.SendConfiguration.AddressInfo.BoxMode.Name)
                                Return False
                            End If
                            ' ANFFAL-234 Data upload at background
                            If (i Mod 20 = 0) Then
                                ' After a box is created at a list index that is a multiple of 20
                                ' (0, 20, 40 and so on), the thread pauses 500 ms before moving
                                ' on.
                                Thread.Sleep(500)
                            End If
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                log("CreatePublicBox", False, "Exception")
                Return False
            Finally
                lstAbbr = Nothing
            End Try
        End Function

        ' OFFICE10-4210 Cannot overwrite the Abbreviated user list when transfer a CSV file to the device 
        ' OFFICE10-6219 Fax forwarding does not applied after applying CSV file when transfer CSV successfully 
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            ' Walks the abbreviation entries flagged Deleted and checks whether the permanent TSI
            ' setting or fax forwarding refers to each entry's number. A match sets IsLinkedToTsi
            ' or IsLinkedToForward on that entry. These flags are only set to True here, never
            ' cleared, and entries with any other edit flag are left alone. Any exception returns
            ' False.
            Try
                Dim targetTsi As CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                Dim targetFaxForwarding As CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each abbr As CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    If abbr.EditFlag = DataObjectV71.Device.Common.CEnumDefine.EEditFlag.Deleted Then
                        If (targetTsi.IsLinkedToAbbr(abbr.AbbrNo)) Then
                            abbr.IsLinkedToTsi = True
                        End If

                        If (targetFaxForwarding.IsLinkedToAbbr(abbr.AbbrNo)) Then
                            abbr.IsLinkedToForward = True
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ' OFFICE10-6195 Not transfer Card Type when transfer Card Data when the device setting to "Print Job" mode.
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            ' The result is True only when all four checks pass. Simple authentication must be in
            ' track account mode, and tracking must not be combined with user authentication. The
            ' device must support an auth device, and that device must be in printer job store
            ' mode. The first check that fails returns False.
            If Not (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode = CAuthSetting.EAuthModeSimple.TrackAccount) Then
                Return False
            End If

            If (m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication = True) Then
                Return False
            End If

            If Not (Me.isSupportAuthDevice()) Then
                Return False
            End If

            ' Not transfer Card Type when transfer Card Data when the device setting to "Print Job" mode
            If (m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode = True) Then
                Return True
            End If

            Return False
        End Function

#End Region

        'Private functions
        Private Function getAttachFileName(ByVal coreName As String) As String
            ' Builds a path under m_DataFolder from the core name, the host address with dots
            ' turned into underscores, and a non-negative random number. With core name tmppkgp0
            ' and host a.b.c, the result ends in tmppkgp0_a_b_c_<number>.txt.
            Return String.Format(m_DataFolder + "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next())
        End Function

        ''' <summary>
        ''' Opens an admin session in three ordered steps: read the OpenAPI version over HTTP,
        ''' initialise the request channel, then send AppReqConfirmConnect with the admin password.
        ''' If either of the first two steps fails, its name is recorded in m_LastErrorApi and False
        ''' is returned before any connect request is sent.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As CDeviceManagementInfo) As Boolean

            If (Me.GetOpenApiVersionByHttp() = False) Then
                Me.m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If
            If (InitAppReq() = False) Then
                Me.m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' Depending on m_Ssl, m_Port is recorded as either the SSL port or the plain port in
            ' the management info, and SSLOn is set to match.
            If (Me.m_Ssl = True) Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = Me.m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = Me.m_Port
            End If
            Dim retBody As String
            ' The password is XML-escaped with SecurityElement.Escape, so characters such as < or
            ' & cannot break the request body.
            Dim req As String = String.Format("<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>", System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)
            Dim offset As Integer = 0
            Dim count As Integer = 0
            Try
                ' The logged copy swaps the password element for asterisks. The match uses the
                ' same escaped text that was placed in the body, so the replacement finds exactly
                ' that element.
                myLogger.XmlLog("Connect_In", req.Replace("<Password>" & System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password) & "</Password>", "<Password>********</Password>"))
                ' m_AuthKey is emptied before the connect request, so no key from an earlier
                ' session is left set.
                m_AuthKey = ""
                retBody = m_Req.Request("AppReqConfirmConnect", offset, count, req)

                m_Response = retBody
                myLogger.XmlLog("Connect_Out", m_Response)
                If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = False) Then
                    m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Closes the admin session with AppReqDisconnect, sending the current auth key together
        ''' with the escaped admin password.
        ''' </summary>
        Protected Function DisConnect() As Boolean
            Dim retBody As String
            Dim req As String = String.Format("<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>", m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))
            Dim offset As Integer = 0
            Dim count As Integer = 0
            Try
                ' The key is cleared only after the body has been built, so the request still
                ' carries it. After this point m_AuthKey is empty whatever the reply says.
                m_AuthKey = ""
                retBody = m_Req.Request("AppReqDisconnect", offset, count, req)
                m_Response = retBody
                If (CMessageUtility.IsAck(retBody, m_MessageNamespace) = False) Then
                    m_Fault = CMessageUtility.GetFault(retBody, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function


#Region "Application Name Collect methods"

        ''' <summary>
        ''' Get Appname list needes when reading auth data 
        ''' </summary>
        ''' <param name="appNameList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function GetAuthData(ByRef appNameList As StringCollection) As Boolean
            ' Names are added in the order that the parameterless GetAuthData runs its reads. The
            ' user and track collections are cleared at the matching points, so building the list
            ' already resets them. Both select readers are always listed here, whatever the
            ' multi-card setting.
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")
            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")
            appNameList.Add("GetOperationLevelSetting")
            Return True
        End Function

        ''' <summary>
        ''' Lists the VLAN forms of the auth reads in run order and clears the VLAN user collection.
        ''' Compared with the non-VLAN list, it has no config file, panel pattern, auth data select,
        ''' track or operation level entries.
        ''' </summary>
        Protected Function GetAuthDataVLAN(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAuthCapabilityVLAN")
            appNameList.Add("GetDevicePermanentSetting_AuthenticationVLAN")
            appNameList.Add("GetDevicePermanentSetting_AuthDeviceVLAN")
            appNameList.Add("GetPublicUserAuthSettingVLAN")
            m_targetDevice.DeviceDataB02VLAN.Authentication.UserCollection.Clear()
            appNameList.Add("GetUserAuthSettingVLAN")
            appNameList.Add("GetUserCounterVLAN")
            Return True
        End Function

        ''' <summary>
        ''' Lists the VLAN address reads in order; GetDefault_Send is the only entry without the
        ''' VLAN suffix.
        ''' </summary>
        Protected Function GetAddressDataVLAN(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAbbrConfigurationVLAN")
            appNameList.Add("GetProgramPageNameVLAN")
            appNameList.Add("GetProgramKeyConfigurationVLAN")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbrVLAN")
            appNameList.Add("GetGroupAbbrVLAN")
            appNameList.Add("GetProgramKeyVLAN")
            appNameList.Add("GetAbbrSmimeVLAN")
            appNameList.Add("GetProgramKeySmimeVLAN")
            Return True
        End Function


        ''' <summary>
        ''' Reads auth data from the device
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function GetAuthData() As Boolean
            ' Each read runs in turn, and the first one that fails ends the method with False.
            ' Only the user counter and track counter failures set LastError here.
            If Not GetAuthCapability() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Authentication() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If

            If Not GetConfigFile() Then
                Return False
            End If

            If Not GetPublicUserAuthSetting() Then
                Return False
            End If

            ' PRODUCT_C_ML_ENHANCE insert end
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' PRODUCT_FK_ML_ENHANCE Modify BEGIN
            If Not GetUserAuthSetting() Then
                ' PRODUCT_FK_ML_ENHANCE Modify END
                Return False
            End If
            If Not GetUserCounter() Then
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            ' SMB-211/SMB-212
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable Then
                ' AuthDevice Setting : ENFC Card Type : Multi specification of currently environment is not correct
                ' We should "GetPackageUserAuthDataForMultipleCards" instead of "GetUserAuthData"
                ' Because we will use new value that combine type1 card data and type2 card data into one bin file only in case ENFC Setting : ENFC Card Type : Multi.
                ' So we should not execute api GetUserAuthDataSelect, GetUserAuthDataSelectForCardType2
                If IsPKIModeDev() Then
                    ' In PKI mode, the multi-card case reads no user auth data and goes straight
                    ' to the track reads.
                    GoTo GetTrack
                End If

                ' When the device does not list AppReqGetPackageUserAuthData among its supported
                ' requests, GetUserAuthData runs once instead, and the track reads follow.
                If Not m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                    ' Keep running current flow(GetUserAuthData) for backward compatibility
                    ' It will be optimized when AppReqGetPackageUserAuthData is mandatory support
                    If Not GetUserAuthData() Then
                        Return False
                    Else
                        GoTo GetTrack
                    End If
                End If

                ' Otherwise one package read is made per enabled card type, in list order, and any
                ' failure returns False.
                For Each EnableCardType As CEnableCardType In m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                    If Not GetPackageUserAuthDataForMultipleCards(EnableCardType.CardType) Then
                        Return False
                    End If
                Next

            Else
                ' Without multi-card selection, the default select read runs first, then the card
                ' type 2 read.
                If Not GetUserAuthDataSelect() Then
                    Return False
                End If

                If Not GetUserAuthDataSelectForCardType2() Then
                    Return False
                End If
            End If

' Every path that has not returned False arrives here, including both jumps above. The track
' collection is cleared before the track settings and counters are read.
GetTrack:
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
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

            ' OFFICE10-5891/OFFICE10-5916
            ' Switch ON/OFF VLAN feature to change Card Type value for Zeus 5th device
            UpdateCardTypeForMnvZeus5th(m_targetDevice.IsVLANEnable)

            Return True
        End Function

        ''' <summary>
        ''' Get Appname list needes when reading address data 
        ''' </summary>
        ''' <param name="appNameList"></param>
        ''' <returns></returns>
        ''' <remarks>
        ''' </remarks>
        Protected Function GetAddressData(ByRef appNameList As StringCollection) As Boolean
            appNameList.Add("GetAbbrConfiguration")

            ' Admin permanent settings and network settings are read directly only when
            ' m_IsReadedAdminSet or m_IsReadedNetWorkSet shows they have not been read yet. A
            ' failure sets LastError and returns False, leaving only GetAbbrConfiguration added by
            ' this call.
            If Not m_IsReadedAdminSet Then
                If Not GetAdminPermanentSetting() Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False

                End If

            End If

            If Not m_IsReadedNetWorkSet Then
                ' GetNetworkSetting receives the same list, so any names it adds fall between
                ' GetAbbrConfiguration and GetProgramPageName.
                If Not GetNetworkSetting(appNameList) Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            ' The remaining address, scan, stamp, header/footer and certificate reads are listed
            ' every time, in this fixed order.
            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            appNameList.Add("GetAbbrPhoto")
            'base scenario sep 2015
            appNameList.Add("GetDevicePermanentSetting_Scan")
            'base scenario sep 2015
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            appNameList.Add("GetExternalCertificateInfo")
            'base scenario sep 2015
            'ANFCRM-3463 BEGIN
            appNameList.Add("GetExternalCertificateDetails")
            'ANFCRM-3463 END

            Return True
        End Function

#End Region
    End Class
End Namespace

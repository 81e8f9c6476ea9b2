' Sends device requests as hand-built or serialized XML strings through m_Req.Request, logs each
' request and reply, and checks each reply with CMessageUtility.IsAck; on a non-ack reply the
' fault is parsed into m_Fault and GetOpenApiError is called. The methods share class state:
' m_AuthKey is sent with most requests and is cleared by Connect and DisConnect, m_Response always
' holds the latest reply, m_FileID is raised once per package upload, and m_targetDevice
' collections are filled or updated. Read work comes in overload pairs: one overload only appends
' step names to a StringCollection passed by reference, while the parameterless one calls the
' steps in order and stops at the first failure. Feature checks such as isSupportProgramKey or
' isSupportBox make a method return True without sending anything when the device lacks the
' feature.
Option Explicit On
Option Infer Off

Imports System.Collections.Specialized
Imports System.Xml.Serialization
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV69.CardInterface
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Security
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Security.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.Security.Certificate
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.DeviceList
Imports DRADEVIO.bt.psa.v4.DataObjectV69.Device.UpdateDeviceSetting
Imports Plugin = DRADEVIO.bt.psa.v2.Plugin
Imports P_Interface = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports System.IO
Imports P_DeviceMgmt = DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement


Namespace SdkLibV69.ComSequence

    Partial Public MustInherit Class CSdkSequence


#Region "Attribute"


#End Region


#Region "GenerateProgramKey"


        ''' <summary>
        '''      Program keyの登録を行います
        ''' </summary>
        ''' <param name="pgList">Program Keyの一覧</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeyForUpdate(ByVal pgList As DataObjectV69.Device.Address.CProgramKeyCollection) As Boolean
            ' An unsupported device counts as success so the caller's sequence goes on; no request
            ' is sent and the list is not touched.
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' Retry count 0 and timeout 1000 are passed unchanged to every m_Req.Request call
            ' below.
            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 1000
            ' Boolean.ToString gives "False"/"True", so ToLower below turns these into the XML
            ' literals "false" and "true" for Auto and OverWrite.
            Dim bAutoOverwriteFlag As Boolean = False
            Dim bIsOverWrite As Boolean = True

            Dim successKeyCount As Integer = 0
            Dim failedKeyCount As Integer = 0

            Dim message As DataObjectV69.Device.Address.CProgramKey

            Try
                ' Evaluated once before the loop and passed to GetProgramKeyMessage for every key,
                ' so all keys use the same address form.
                Dim bIsMactAddress As Boolean = isMactAddress()

                ' An empty collection skips the loop and the method returns True without any
                ' request.
                For i As Integer = 0 To pgList.Count - 1

                    message = pgList(i)
                    ' Only entries with EditFlag 0 are sent; entries with any other flag are
                    ' skipped without a request or a log line.
                    If message.EditFlag = 0 Then
                        'add
                        failedKeyCount += 1
                        '要求の生成
                        Dim MsgIn As String = CMessageUtility.GetProgramKeyMessage(message, m_MessageNamespace, bIsMactAddress)
                        ' The fragment from GetProgramKeyMessage goes in unchanged as {3}, right
                        ' after CreateCondition; only the AuthKey and the two flags are formatted
                        ' here.
                        Dim sMessage As String = String.Format(
                            "<AppReqSetProgramKey>" &
                            "<RequestItem>ProgramKey</RequestItem>" &
                            "<OperatorInfo>" &
                            "<AuthKey>{0}</AuthKey>" &
                            "</OperatorInfo>" &
                            "<CreateCondition>" &
                            "<Auto>{1}</Auto>" &
                            "<OverWrite>{2}</OverWrite>" &
                            "</CreateCondition>{3}" &
                            "</AppReqSetProgramKey>",
                            m_AuthKey,
                            bAutoOverwriteFlag.ToString().ToLower(),
                            bIsOverWrite.ToString().ToLower(),
                            MsgIn)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_In", sMessage)
                        ' One request per key, sent one after another; a 20-key list with all
                        ' flags 0 makes 20 round trips.
                        Dim MsgOut As String = m_Req.Request("AppReqSetProgramKey", iRetry, iTimeOut, sMessage)
                        myLogger.XmlLog("WriteProgramKeyForUpdate_Out", MsgOut)

                        ' Overwritten for each key, so after the loop m_Response holds the reply
                        ' for the last key sent.
                        m_Response = MsgOut

                        ' A NACK for one key does not stop the loop or change the result; it is
                        ' only logged, and the method still returns True.
                        If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then
                            successKeyCount += 1
                            log("RegistProgramKey", True, message.Name)
                        Else
                            ' NACK
                            Try
                                ' Parsing errors here are swallowed so a reply that cannot be read
                                ' as a fault does not abort the remaining keys.
                                m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try

                            Dim ErrorDetail As String = ""
                            If m_Fault IsNot Nothing Then
                                ErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("RegistProgramKey", False, message.Name)

                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception ends the loop at once and returns False; keys before the failing
                ' one have already been sent.
                Return False
            Finally
                ' Runs on both the normal and the exception path and drops the reference to the
                ' last key handled.
                message = Nothing
            End Try

            Return True
        End Function


        ''' <summary>
        '''      Program keyの登録を行います
        ''' </summary>
        ''' <param name="pgList">Program Keyの一覧</param>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function WriteProgramKeyByPackage(ByVal pgList As DataObjectV69.Device.Address.CProgramKeyCollection, ByVal bActiveJobChk As Boolean) As Boolean
            ' Same rule as WriteProgramKeyForUpdate: an unsupported device gives True and nothing
            ' is uploaded.
            If isSupportProgramKey() = False Then
                Return True
            End If

            ' All keys go to the device in one AppReqSetPackageData request with a CSV attachment,
            ' instead of one request per key.
            Dim appReq As Message.CAppReqSetPackageData
            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 1000

            Dim successKeyCount As Integer = 0
            Dim failedKeyCount As Integer = 0
            Dim bCreateFailedFlag As Boolean = True

            appReq = New Message.CAppReqSetPackageData

            ' Temporary CSV path under m_DataFolder; the Finally block below deletes it on every
            ' way out of the Try.
            Dim dataFilePath As String = getAttachFileName("tmppkgp0")
            Dim hashParam As Hashtable = New Hashtable
            Dim hashFileID As Hashtable = New Hashtable

            '類似部分Start
            Try
                appReq.OperatorInfo.AuthKey = m_AuthKey

                ' With the active-job check, no lock key is sent and the device is asked to check
                ' running jobs; without it, the current m_LockKey is sent and ActiveJobCheck is
                ' false.
                If bActiveJobChk Then
                    appReq.LockKey = Nothing
                    appReq.ActiveJobCheck = CBool(True)
                Else
                    appReq.LockKey = m_LockKey
                    appReq.ActiveJobCheck = CBool(False)
                End If
                appReq.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                ' Reporting is on, giving the device this host's m_MyAddress and the current
                ' callback port as the report target.
                appReq.ReportInfo.Enable = CReportInfo.EnableEnum.On
                appReq.ReportInfo.Address = m_MyAddress
                appReq.ReportInfo.PortNo = CInt(m_CurrentCallbackPort)
                appReq.Operation = CAppReqSetPackageData.OperationEnum.Add
                appReq.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                appReq.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The counter goes up before use, so each package gets a new ID; the same ID is
                ' the key stored in m_HashTableFileID below.
                m_FileID += 1
                appReq.FileID = m_FileID

                ' The request XML is serialized before the package file is built, so it does not
                ' depend on what MakeProgramPackageData produces.
                Dim MsgIn As String = CXmlSerializeUtility.GetSerializedXml(
                    appReq, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' Writes the CSV for pgList to dataFilePath and fills hashParam; if nothing ends
                ' up in hashParam, no request is sent and the method returns True, and the file is
                ' still deleted in Finally.
                CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, dataFilePath, pgList, hashParam)
                If hashParam Is Nothing OrElse hashParam.Count = 0 Then
                    Return True
                End If

                myLogger.XmlLog("WriteProgramKeyByPackage_In", MsgIn)
                ' Unlike the per-key method, the attachment path and bCreateFailedFlag (always
                ' True here) are passed with the XML.
                Dim MsgOut As String = m_Req.Request("AppReqSetPackageData", iRetry, iTimeOut, MsgIn, dataFilePath, bCreateFailedFlag)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", MsgOut)
                m_Response = MsgOut
                ' Logs the attachment's path with an empty message, after the request.
                myLogger.log(dataFilePath, "WriteProgramKeyByPackage_AttachmentFile", "")

                ' The parameter table is stored under "SetProgramKeyMsg" and registered by file ID
                ' before the ack check, so it is kept even when the device replies with a NACK.
                hashFileID.Add("SetProgramKeyMsg", hashParam)
                m_HashTableFileID(m_FileID) = hashFileID

                ' Here a NACK makes the method return False, unlike WriteProgramKeyForUpdate,
                ' which returns True after NACKs.
                If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then

                    log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                    GetOpenApiError()

                    log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Runs after the early return, after a NACK and after exceptions, so the temporary
                ' CSV never stays in m_DataFolder once this method ends.
                If File.Exists(dataFilePath) Then
                    File.Delete(dataFilePath)
                End If
            End Try
            '類似部分End

            Return True
        End Function

#End Region

#Region "Public User box"
        ''' <summary>
        '''   ユーザボックスリストを読み込みます
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function GetUserBoxList() As Boolean
            ' A device without box support gives True and leaves UserBoxList as it was.
            If isSupportBox() = False Then
                Return True
            End If

            Dim MsgIn As String
            Dim MsgOut As String
            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 1000
            ' The list is read in pages of 100 boxes, at most 10 pages, so one call reads up to
            ' 1000 boxes.
            Const TRY_COUNT As Integer = 10
            Const COUNT_IN_ONETIME As Integer = 100
            Dim curCount As Integer = 0

            Try
                ' Cleared first so the list holds only this read; if a later page fails, the boxes
                ' from earlier pages stay in it.
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                Dim i As Integer
                For i = 1 To TRY_COUNT
                    ' Start is 1-based: page i=1 asks for Start 1, i=2 for Start 101, i=3 for
                    ' Start 201, each with Length 100.
                    MsgIn = String.Format(
                        "<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                        & "<BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>",
                        m_AuthKey,
                        (i - 1) * COUNT_IN_ONETIME + 1,
                        COUNT_IN_ONETIME)


                    myLogger.XmlLog("GetUserBoxList_In", MsgIn)
                    MsgOut = m_Req.Request("AppReqGetUserBoxList", iRetry, iTimeOut, MsgIn)
                    myLogger.XmlLog("GetUserBoxList_Out", MsgOut)
                    m_Response = MsgOut
                    If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then
                        ' SetBoxList adds the boxes in this reply to UserBoxList, and its return
                        ' value is taken as the number of boxes in this page.
                        curCount = CMessageUtility.SetBoxList(MsgOut, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' A short page ends the read: with 250 boxes the pages hold 100, 100 and
                        ' 50, so the loop stops after the third request; a full tenth page ends
                        ' the loop anyway.
                        If curCount < COUNT_IN_ONETIME Then
                            Exit For
                        End If
                    Else
                        ' A NACK on any page aborts the whole read and returns False, keeping the
                        ' pages already added.
                        m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserBoxList", False)
                        Return False
                    End If
                Next
                ' Success is logged once, after the last page.
                log("GetUserBoxList", True)
            Catch ex As Exception
                log("GetUserBoxList", False)
                Return False
            End Try


            Return True

        End Function

        ''' <summary>
        '''  アドレス帳にあるパブリックボックスを作成します
        ''' </summary>
        ''' <returns>対象のボックスがアドレス帳に存在しなくてもTrue</returns>
        ''' <remarks></remarks>
        Public Function CreatePublicBoxForAbbr(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            ' Both address book and box support are needed; when either is missing the method
            ' returns before the Try, so executedCount keeps the caller's value.
            If isSupportAbbr() = False Then
                Return True
            End If
            If isSupportBox() = False Then
                Return True
            End If

            Dim MsgIn As String
            Dim MsgOut As String
            Dim boxID As String
            Dim bRet As Boolean = True
            Dim bHasError As Boolean = False

            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 1000
            Dim successBoxCount As Integer = 0

            Try
                ' Walks DeviceData's address book, not the DeviceDataB02 one used elsewhere in
                ' this class.
                For i As Integer = 0 To m_targetDevice.DeviceData.Address.AbbrCollection.Count() - 1
                    Dim I2 As DataObjectV69.Device.Address.CAbbr = m_targetDevice.DeviceData.Address.AbbrCollection(i)

                    ' A box is created only for entries with EditFlag 1 whose send mode is a box;
                    ' other entries cost no request.
                    If I2.EditFlag = 1 AndAlso I2.IsSendModeTypeBox() Then
                        ' Progress goes up by dProgressValue for each qualifying entry before its
                        ' request; with the default 0 the shown value does not change.
                        m_ProgressValue += dProgressValue
                        RaiseProgressEvent(m_ProgressValue)

                        ' Only the box name goes through ToSafeHtml; GenFormatAutoCnv and
                        ' SmbEncryption go in through their ToString. Auto is true and OverWrite
                        ' is false, and the box is created as Public.
                        MsgIn = String.Format(
                            "<AppReqCreateUserBox><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" _
                            & "<LockKey>{1}</LockKey>" _
                            & "<OwnerInfo><UserType>Public</UserType></OwnerInfo>" _
                            & "<CreateCondition><Auto>true</Auto><OverWrite>false</OverWrite></CreateCondition>" _
                            & "<BoxInfo>" _
                            & "<BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>Public</Attribute></BoxAttribute>" _
                            & "<Name>{2}</Name>" _
                            & "<GenFormatAutoCnv>{3}</GenFormatAutoCnv>" _
                            & "<SmbEncryption>{4}</SmbEncryption>" _
                            & "</BoxInfo></AppReqCreateUserBox>",
                            m_AuthKey, m_LockKey, CMessageUtility.ToSafeHtml(I2.SendConfiguration.AddressInfo.BoxMode.Name), _
                            I2.SendConfiguration.AddressInfo.BoxMode.GenFormatAutoCnv, _
                            I2.SendConfiguration.AddressInfo.BoxMode.SmbEncryption)

                        myLogger.XmlLog("CreatePublicBoxForAbbr_In", MsgIn)
                        MsgOut = m_Req.Request("AppReqCreateUserBox", iRetry, iTimeOut, MsgIn)
                        myLogger.XmlLog("CreatePublicBoxForAbbr_Out", MsgOut)
                        m_Response = MsgOut
                        If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then
                            successBoxCount = successBoxCount + 1

                            ' The box ID from the reply is written back into the entry's BoxMode,
                            ' so later steps that use this entry see the new ID.
                            boxID = CMessageUtility.ExtractBoxID(MsgOut, m_MessageNamespace)
                            I2.SendConfiguration.AddressInfo.BoxMode.BoxID = boxID
                            log("CreatePublicBox", True, I2.SendConfiguration.AddressInfo.BoxMode.BoxID)
                        Else
                            Dim ErrorDetail As String = ""
                            Try
                                m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If m_Fault IsNot Nothing Then
                                ErrorDetail = m_Fault.detail.Result.ErrorDetails
                            End If

                            log("CreatePublicBox", False, I2.SendConfiguration.AddressInfo.BoxMode.Name)
                            ' A failed box only clears the result flag; the loop goes on with the
                            ' next entry.
                            bRet = False
                        End If

                        ' The 500 ms pause uses the collection index, which counts skipped entries
                        ' too; it happens only when a qualifying entry sits at index 0, 20, 40 and
                        ' so on.
                        If (i Mod 20) = 0 Then
                            System.Threading.Thread.Sleep(500)
                        End If
                    End If
                Next
            Catch ex As Exception
                ' An exception stops the loop; boxes created before it are kept on the device and
                ' in the entries' BoxID.
                log("CreatePublicBox", False, "Exception")
                bRet = False
            Finally
                ' Runs on both paths, so executedCount is the number of acked creations even when
                ' an exception ended the loop.
                executedCount = successBoxCount
            End Try


            Return bRet
        End Function

#End Region

#Region "Update data"

        ''' <summary>
        '''  SetDeviceDataByPackage時に更新されたTSI宛先のArraTsiForscanを更新
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Public Function UpdateAbbrTsiForwardLinkInfo() As Boolean
            Try
                ' Reads the TSI and fax-forwarding settings once; both are asked which
                ' address-book numbers they point to.
                Dim tsi As DataObjectV69.Device.AdminSetting.Permanent.CTsi = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi
                Dim forwarding As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CForwarding = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax.Forwarding

                For Each I2 As DataObjectV69.Device.Address.CAbbr In m_targetDevice.DeviceDataB02.Address.AbbrCollection
                    ' Only entries marked Modified are checked; unchanged entries keep their link
                    ' flags as they are.
                    If I2.EditFlag = Common.CEnumDefine.EEditFlag.Modified Then
                        If tsi.IsLinkedToAbbr(I2.AbbrNo) Then
                            ' Flags are only ever set to True here, never cleared, so an entry
                            ' already linked stays linked even if no setting points to it now.
                            I2.IsLinkedToTsi = True
                        End If
                        If forwarding.IsLinkedToAbbr(I2.AbbrNo) Then
                            I2.IsLinkedToForward = True
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any exception gives False; flags set on earlier entries stay set.
                Return False
            End Try

            Return True
        End Function

#End Region

        ''' <summary>
        ''' Returns True only when all of these hold: simple auth is in TrackAccount mode, track
        ''' mode is not combined with user authentication, auth device settings are supported, and
        ''' printer job store mode is on; any other case gives False.
        ''' </summary>
        Protected Function IsConflictPrinterJobModeAndTrackMode() As Boolean
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
                Return False
            End If
            If m_targetDevice.DeviceDataB02.Authentication.AuthSetting.TrackMode.IsWithUserAuthentication Then
                Return False
            End If
            If isSupportAuthDevice() = False Then
                Return False
            End If

            '(Simple認証がTrack modeでUser認証と共用でない + AuthDeviceSettingが取得できないAdminセット)でなければ当メソッドは使わない想定

            '追加:Simple認証OFF + Serviceモード + enablePrinterJobStore=true + enableTrackMode=trueは設定可能だが、拡張認証に飛んでしまう

            '追加:Simple認証optionalEngineはTrackmodeでもScanmodeでも共用

            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.IsPrinterJobStoreMode Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' 一時ファイルの名前を生成します
        ''' </summary>
        ''' <param name="coreName">基本の名前</param>
        ''' <returns>一時ファイル(Full path)</returns>
        ''' <remarks></remarks>
        Private Function getAttachFileName(ByVal coreName As String) As String
            Dim cmnfilename As String
            ' The name is folder, core name, host with dots turned into underscores, and a random
            ' number: core "tmppkgp0", host a.b.c.d and random 12345 give
            ' "tmppkgp0_a_b_c_d_12345.txt" under m_DataFolder.
            cmnfilename = String.Format(m_DataFolder & "\{0}_{1}_{2}.txt", coreName, m_DeviceManagementInfo.HostAddress.Replace(".", "_"), m_rnd.Next)

            Return cmnfilename

        End Function

        ''' <summary>
        ''' デバイスにデータを設定します
        ''' </summary>
        ''' <param name="_DeviceManagementInfo">CDeviceManagementInfoオブジェクト</param>
        ''' <returns>True/False</returns>
        ''' <remarks>要求を生成し、機器へ送り込み、応答を解析する</remarks>
        Protected Function Connect(ByVal _DeviceManagementInfo As P_Interface.DeviceManagement.CDeviceManagementInfo) As Boolean
            Dim MsgIn As String
            Dim MsgOut As String

            ' The HTTP version check runs before InitAppReq, and each failure records its step
            ' name in m_LastErrorApi before returning False.
            If GetOpenApiVersionByHttp() = False Then
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            If InitAppReq() = False Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' Only the port field that matches the connection mode is set: SslPort when SSL is on,
            ' otherwise Port.
            If m_Ssl = True Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If

            '要求の生成
            MsgIn = String.Format(
                 "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>",
                 System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 0
            '送信
            Try
                ' The logged copy puts asterisks in place of the password, so the real password
                ' never reaches the log.
                myLogger.XmlLog("Connect_In", String.Format(
                     "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>",
                     "********"))
                ' The auth key is emptied before the request and is not set from the reply here.
                m_AuthKey = ""
                MsgOut = m_Req.Request("AppReqConfirmConnect", iRetry, iTimeOut, MsgIn)
                m_Response = MsgOut
                myLogger.XmlLog("Connect_Out", m_Response)

                ' An ACK falls through to True; any other reply fills m_Fault and returns False.
                If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then
                Else
                    m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                ' An exception returns False without updating m_Fault.
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' デバイスとの接続を解除します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks>要求を生成し、機器へ送り込み、応答を解析する</remarks>
        Protected Function DisConnect() As Boolean
            Dim MsgIn As String
            Dim MsgOut As String

            ' The current m_AuthKey is put into the message before it is cleared below, so the
            ' device still gets the session key.
            MsgIn = String.Format(
                 "<AppReqDisconnect><OperatorInfo><AuthKey>{0}</AuthKey><UserType>Admin</UserType><Password>{1}</Password></OperatorInfo></AppReqDisconnect>",
                 m_AuthKey, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password))

            Dim iRetry As Integer = 0
            Dim iTimeOut As Integer = 0
            '送信
            Try
                ' Cleared before sending, so m_AuthKey is empty after this call whatever the
                ' device answers; unlike Connect, nothing is logged here.
                m_AuthKey = ""
                MsgOut = m_Req.Request("AppReqDisconnect", iRetry, iTimeOut, MsgIn)
                m_Response = MsgOut
                If CMessageUtility.IsAck(MsgOut, m_MessageNamespace) Then
                Else
                    m_Fault = CMessageUtility.GetFault(MsgOut, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function


#Region "Auth"

        ''' <summary>
        ''' 認証機能・アプリケーション連携機能・カウンタ機能に関連する情報を取得します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            'Get情報をデバイス問い合わせ用リストにセットする
            appNameList.Add("GetAuthCapability")
            ' Only queues step names; the sole other effect is clearing the user and track
            ' collections, so both are empty after this call before anything is read.
            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")

            appNameList.Add("GetConfigFile")

            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")
            ' Cleared here so the queued GetUserAuthSetting step starts from an empty collection.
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
        ''' 認証機能・アプリケーション連携機能・カウンタ機能に関連する情報を取得します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Protected Function GetAuthData() As Boolean
            ' Steps run in this fixed order and the first failure returns False, so later steps
            ' are skipped and earlier results stay in m_targetDevice.
            If GetAuthCapability() = False Then
                Return False
            End If


            If GetDevicePermanentSetting_Authentication() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If

            If GetConfigFile() = False Then
                Return False
            End If

            If GetPublicUserAuthSetting() = False Then
                Return False
            End If

            ' Cleared right before GetUserAuthSetting so it does not add to users from an earlier
            ' read.
            m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            If GetUserAuthSetting() = False Then
                Return False
            End If

            If GetUserCounter() = False Then
                ' Only the two counter steps set a LastError code here; for the other steps
                ' LastError is left to the step itself.
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            'MultipleCardsの場合
            If m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.IsMultiCardTypeSelectEnable = True Then
                'if pki mode
                If IsPKIModeDev() = False Then
                    ' With several card types selectable and no PKI mode, each enabled card type
                    ' gets its own package request if the device lists
                    ' AppReqGetPackageUserAuthData; otherwise one GetUserAuthData call is made. In
                    ' PKI mode no user auth data is read on this branch.
                    If m_SupportApiList.Contains("AppReqGetPackageUserAuthData") Then
                        For Each cardType As DataObjectV69.Device.AdminSetting.Permanent.Parameter.CEnableCardType In m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.EnableCardTypeList
                            If GetPackageUserAuthDataForMultipleCards(cardType.CardType) = False Then
                                Return False
                            End If
                        Next
                    Else
                        If GetUserAuthData() = False Then
                            Return False
                        End If
                    End If
                End If
            Else
                ' With a single card type, both selection reads run, and the second one fails the
                ' whole method just as the first does.
                If GetUserAuthDataSelect() = False Then
                    Return False
                End If

                If GetUserAuthDataSelectForCardType2() = False Then
                    Return False
                End If
            End If

            ' Cleared before the track read for the same reason as the user collection above.
            m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            If GetTrackSetting() = False Then
                Return False
            End If

            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            If GetOperationLevelSetting() = False Then
                Return False
            End If

            ' Runs only after every earlier step has succeeded, as the last change to the read
            ' data.
            UpdateCardTypeForMnvZeus5th()

            Return True
        End Function
#End Region


#Region "Address Book"
        ''' <summary>
        ''' アドレス帳情報を取得します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Protected Function GetAddressData(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean

            ' Mixes queuing and direct reads: admin settings are read now if not yet read, and
            ' network steps are added to the list through their list overload.
            appNameList.Add("GetAbbrConfiguration")
            'アドレス帳直接数の設定取得
            If m_IsReadedAdminSet = False Then
                ' A failed admin read sets GET_OPTION and returns False, leaving only
                ' GetAbbrConfiguration in the list.
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If m_IsReadedNetWorkSet = False Then
                ' Network step names are added only when m_IsReadedNetWorkSet is False, between
                ' the admin read and the program key names.
                If GetNetworkSetting(appNameList) = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'プログラムキーの名称取得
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
        ''' アドレス帳情報を取得します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Protected Function GetAddressData() As Boolean

            '2.10.	アドレス帳の設定取得
            If GetAbbrConfiguration() = False Then
                ' Address book settings are read first; each later step runs only if all earlier
                ' ones succeeded.
                Return False
            End If

            'アドレス帳直接数の設定取得
            If m_IsReadedAdminSet = False Then
                ' Skipped when admin settings have already been read, but GetAdminPermanentSetting
                ' is called again without that check at the end of this method, so one call can
                ' read it twice.
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If m_IsReadedNetWorkSet = False Then
                ' Only this step and the admin read above set a LastError code; the other steps
                ' leave it to their own methods.
                If GetNetworkSetting() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            'プログラムキーの名称取得
            If GetProgramPageName() = False Then
                Return False
            End If

            '3.7. プログラムキー設定取得
            If GetProgramKeyConfiguration() = False Then
                Return False
            End If

            '5.8. デフォルトの設定（送信宛先）の取得
            If GetDefault_Send() = False Then
                Return False
            End If

            '5.2. 短縮アドレスの設定（送信宛先）取得
            If GetAbbr() = False Then
                Return False
            End If

            '5.2. グループアドレスの設定（送信宛先）取得
            If GetGroupAbbr() = False Then
                Return False
            End If

            '2.10.	プログラムキーの設定（スキャン機能）取得
            If GetProgramKey() = False Then
                Return False
            End If

            '5.3.	短縮アドレスのS/MIMEの設定（送信宛先）取得
            If GetAbbrSmime() = False Then
                Return False
            End If

            '2.10.	プログラムキーのS/MIMEの設定（スキャン機能）取得
            If GetProgramKeySmime() = False Then
                Return False
            End If

            '2.8. スキャン機能に関する設定の取得
            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If

            'ファイルリストスタンプ設定取得
            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If

            'ヘッダーフッタ印字設定取得
            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If

            '5.12.  電話帳情報の取得
            If GetAbbrPhoto() = False Then
                Return False
            End If

            '2.7. 運用に関する設定の取得
            If GetAdminPermanentSetting() = False Then
                Return False
            End If


            Return True
        End Function
#End Region


#Region "Network"

        ''' <summary>
        ''' ネットワークに関する設定を取得します
        ''' </summary>
        ''' <returns>True/False</returns>
        ''' <remarks></remarks>
        Protected Function GetNetworkSetting(ByRef appNameList As Collections.Specialized.StringCollection) As Boolean
            'TCP/IPに関連する設定の取得
            appNameList.Add("GetNetworkSetting_Bonjour")
            ' Only appends names, always returns True, and does not set m_IsReadedNetWorkSet; the
            ' list also gets the WebDav and fax-setting device info steps, not only network
            ' settings.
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

' Sends requests to the device for three feature areas: uploading program-key S/MIME settings as a
' CSV package file, deleting user authentication entries, and reading or writing track settings.
' Every method first checks its feature's support predicate and returns True when the feature is
' unsupported; where a collection is passed, a null or empty collection also returns True. Each
' method then builds request XML carrying m_AuthKey (and m_LockKey for changes), sends it through
' m_Req.Request, logs the request and reply, and keeps the reply in m_Response. A non-ack reply
' fills m_Fault, calls GetOpenApiError and makes the method return False, so callers can read the
' fault after a False result. The package upload also advances the shared m_FileID counter and
' records the package contents in m_HashTableFileID under that ID.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.DataObjectV521
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports System.IO
Imports DRADEVIO.bt.psa.v4.SdkLibV521
#End Region

Namespace SdkLibV521.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region " Member Variables "

#End Region '" Member Variables "

#Region " Public methods "

        ''' <summary>
        ''' Uploads the S/MIME entries as one CSV package attached to a single AppReqSetPackageData
        ''' request. It does not loop per entry. The temporary package file is removed in Finally on
        ''' every exit path. An exception returns False without logging or setting m_Fault.
        ''' </summary>
        Public Function WriteProgramKeySmimeByPackage(ByVal SMimeList As CSMimeSettingList) As Boolean
            If isSupportProgramKey() = False Then
                Return True
            End If

            If SMimeList Is Nothing Then
                Return True
            Else
                If SMimeList.Count = 0 Then
                    Return True
                End If
            End If

            Dim i As Integer = 0
            Dim k As Integer
            Dim Progress As Integer = 1000
            Dim checkNumber As Integer = 0
            Dim successNumber As Integer = 0
            Dim ret As Boolean = True

            Dim req As New Utility.Message.CAppReqSetPackageData

            ' The package is written to this attachment path and deleted again in Finally, so it
            ' only lives for the duration of the call.
            Dim filePath As String = getAttachFileName("tmppkgsp0")

            Dim hFileData As Hashtable = New Hashtable
            Dim hFileID As Hashtable = New Hashtable

            Try
                req.OperatorInfo.AuthKey = m_AuthKey
                req.LockKey = m_LockKey
                req.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime

                'パッケージファイルのないタグでも、OAPは空でも出力するように変更。
                'なので、Sitteiや件数に関わらず、一律の制御に戻す。
                req.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' With reporting on, the device is given this host's address and current callback
                ' port so it can report the package result back.
                req.ReportInfo.Address = m_MyAddress
                req.ReportInfo.PortNo = m_CurrentCallbackPort
                ' The package adds entries as CSV rows, and the Off start flag is sent along with
                ' it.
                req.Operation = CAppReqSetPackageData.OperationEnum.Add
                req.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                req.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The counter is advanced before it is copied into the request. Each package
                ' therefore carries a new ID, and the same ID keys the m_HashTableFileID entry
                ' stored below.
                m_FileID += 1

                req.FileID = m_FileID

                ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                Dim sendXml As String = CXmlSerializeUtility.GetSerializedXml(req, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

                ' Builds the package file at filePath from the S/MIME list and the device's
                ' current program key collection, tagged with the OAP major/minor version and
                ' product name. It also fills hFileData with the data it wrote.
                CMessageUtility.MakeProgramKeySmimePackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, filePath, SMimeList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, hFileData)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_In", sendXml)

                ' The package file travels as an attachment to the request; the XML reply comes
                ' back as the return value.
                Dim xml As String = m_Req.Request("AppReqSetPackageData", i, Progress, sendXml, filePath, ret)

                myLogger.XmlLog("WriteProgramKeySmimeByPackage_Out", xml)

                m_Response = xml

                ' The package data is registered under m_FileID right after the request returns,
                ' before the ack check, so it is recorded even when the device rejects the
                ' request.
                hFileID.Add("SetSMimeMsg", hFileData)
                Me.m_HashTableFileID.Item(m_FileID) = hFileID

                myLogger.log(filePath, "WriteProgramKeySmimeByPackage_AttachmentFile", "")

                If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
                If System.IO.File.Exists(filePath) Then
                    System.IO.File.Delete(filePath)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes users one request at a time, in collection order, using each entry's AuthNo and
        ''' BoxOperation. The loop stops at the first rejected request. Deletions already
        ''' acknowledged stay applied on the device, and the method returns False.
        ''' </summary>
        Public Function DeleteUserAuthSetting(ByVal _UserInfoCollection As CUserInfoCollection) As Boolean
            If isSupportUser() = False Then
                Return True
            End If

            If _UserInfoCollection Is Nothing Then
                Return True
            Else
                If _UserInfoCollection.Count = 0 Then
                    Return True
                End If
            End If

            Dim a As Boolean
            Dim c As Integer = 0
            Dim i As Integer
            Dim Progress As Integer = 1000
            Dim successNumber As Integer = 0
            Dim info As CUserInfo

            Dim b As Boolean = True

            Dim Msg As String
            Dim CurrentMsg As String
            ' The progress text is the resource message, followed by the one-based position, a
            ' slash and the total. For the 3rd of 5 users the suffix is "3/5".
            CurrentMsg = CResourceUtility.GetResourceMessage("DeleteUserAuthSettingMsg")
            Msg = String.Concat("/", CStr(_UserInfoCollection.Count))

            Try
                For i = 0 To _UserInfoCollection.Count - 1
                    info = _UserInfoCollection.Item(i)
                    RaiseEvent NowExcutingStatus(String.Concat(CurrentMsg, CStr(i + 1), Msg))

                    ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                    Dim sendXml As String = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AuthNo>{2}</AuthNo><BoxOperation>{3}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, info.AuthUserSetting.AuthNo, info.AuthUserSetting.BoxOperation)

                    myLogger.XmlLog("DeleteUserAuthSetting_In", sendXml)

                    ' XML送受信
                    Dim xml As String = m_Req.Request("AppReqDeleteUserAuthSetting", c, Progress, sendXml)

                    myLogger.XmlLog("DeleteUserAuthSetting_Out", xml)

                    m_Response = xml

                    If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                        successNumber += 1
                        log("DeleteUser", True, info.AuthUserSetting.UserName)
                    Else
                        m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteUser", False, info.AuthUserSetting.UserName)
                        a = False
                        ' Exit Try leaves the loop without reaching the line that sets the result
                        ' to True, so the False set here is what gets returned.
                        Exit Try
                    End If
                Next
                ' Reached only when every entry was acknowledged.
                a = True
            Catch ex As Exception
                a = False
            Finally
            End Try
            Return a
        End Function

        ''' <summary>
        ''' Removes all user entries with a single AllItem=true request and no AuthNo. The optional
        ''' flag only changes the BoxOperation value.
        ''' </summary>
        Public Function DeleteUserAll(Optional ByVal IsBoxDelete As Boolean = False) As Boolean
            If isSupportUser() = False Then
                Return True
            End If
            Dim i As Integer = 0
            Dim Progress As Integer = 1000

            Try

                Dim sendXml As String
                ' IsBoxDelete True sends BoxOperation "Delete"; False (the default) sends
                ' "Public". Everything else in both messages is identical.
                If IsBoxDelete Then
                    ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                    sendXml = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Delete")
                Else
                    ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                    sendXml = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem><BoxOperation>{2}</BoxOperation></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey, "Public")
                End If
                myLogger.XmlLog("DeleteUserAll_In", sendXml)

                ' XML送受信
                Dim xml As String = m_Req.Request("AppReqDeleteUserAuthSetting", i, Progress, sendXml)

                myLogger.XmlLog("DeleteUserAll_Out", xml)

                m_Response = xml

                ' On ack the method returns True; on any other reply the fault is captured and
                ' False returned.
                If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                    log("DeleteUserAll", True)
                Else
                    m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            Finally
            End Try
        End Function

        ''' <summary>
        ''' TrackSettingの取得処理
        ''' </summary>
        Public Function GetTrackSetting() As Boolean
            ' Reads private track settings in pages of 100 by offset, appending each acknowledged
            ' page into the device's track collection through SetTrackList.
            If isSupportTrack() = False Then
                Return True
            End If
            Dim i As Integer = 0
            Dim k As Integer = 1000

            'どのデバイスからも一度にとれる最大件数は100件!!
            Dim PerMaxCount As Integer = 100

            Try
                Dim checkCount As Integer

                Dim sendXml As String
                Dim xml As String
                Dim sCount As Integer

                ' At most 10 pages are requested, so no more than 1000 entries are read in one
                ' call. If the 10th page is still full, the loop ends there anyway.
                For sCount = 1 To 10

                    ' Page n starts at offset (n-1)*100+1 with length 100. For example, the 3rd
                    ' pass asks for entries 201 to 300. The request also sets backup and a backup
                    ' password.
                    sendXml = String.Format("<AppReqGetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>", m_AuthKey, (sCount - 1) * PerMaxCount + 1, PerMaxCount)
                    myLogger.XmlLog("GetTrackSetting_In", sendXml)

                    ' XML送受信
                    xml = m_Req.Request("AppReqGetTrackSetting", i, k, sendXml)

                    myLogger.XmlLog("GetTrackSetting_Out", xml)
                    m_Response = xml

                    If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                        ' The count returned for this page decides below whether another page is
                        ' needed.
                        checkCount = CMessageUtility.SetTrackList(xml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                    Else
                        m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                        GetOpenApiError()
                        ' A rejected page ends the read with False. Pages already stored in the
                        ' track collection are kept.
                        Return False
                    End If

                    ' A page with fewer than 100 entries is taken as the last one. For example,
                    ' 250 entries give pages of 100, 100 and 50, and the loop stops after the
                    ' third request.
                    If checkCount < PerMaxCount Then
                        Exit For
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#Region "WriteTrackSettingForUpdate"
        ''' <summary>
        ''' Sends one AppReqSetTrackSetting per entry flagged Appended or Modified. Auto is fixed to
        ''' false and OverWrite to true, so each entry is written under its own existing TrackID.
        ''' Other entries are skipped without a request. The first rejection stops the loop and
        ''' returns False.
        ''' </summary>
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If isSupportTrack() = False Then
                Return True
            End If
            If _TrackInfoCollection Is Nothing Then
                Return True
            Else
                If _TrackInfoCollection.Count = 0 Then
                    Return True
                End If
            End If

            Dim i As Integer = 0
            Dim k As Integer = 1000
            Dim idx As Integer

            Dim autoGenerate As Boolean = False
            ' Decides once, before the loop, whether log lines name a track by TrackID or by
            ' TrackName.
            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
            Dim successNumber As Integer = 0

            Dim info As CTrackInfo

            Dim overWrite As Boolean = True

            Dim Msg As String
            Dim CurrentMsg As String
            CurrentMsg = CResourceUtility.GetResourceMessage("SetTrackSettingUpdateMsg")
            Msg = String.Concat("/", CStr(_TrackInfoCollection.Count))

            Try
                For idx = 0 To _TrackInfoCollection.Count - 1
                    info = _TrackInfoCollection.Item(idx)

                    If info.EditFlag = CEnumDefine.EEditFlag.Appended OrElse _
                       info.EditFlag = CEnumDefine.EEditFlag.Modified Then
                        ' The counter uses the entry's position in the whole collection, not the
                        ' number actually sent. When entries are skipped, the numbers can jump,
                        ' for example from "1/5" to "4/5".
                        RaiseEvent NowExcutingStatus(String.Concat(CurrentMsg, CStr(idx + 1), Msg))

                        ' The track setting is serialized to its XML fragment, and the fragment is
                        ' placed after LockKey inside the request.
                        Dim sendTag As String = CMessageUtility.GetTrackSettingMessage(info.TrackSetting, m_MessageNamespace)
                        ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                        Dim sendXml As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, autoGenerate.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, sendTag)

                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", sendXml)

                        ' XML送受信
                        Dim xml As String = m_Req.Request("AppReqSetTrackSetting", i, k, sendXml)

                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", xml)
                        m_Response = xml
                        ' XML取得 成功
                        If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                            successNumber = successNumber + 1
                            ' In password-only mode a track is identified by TrackID, otherwise by
                            ' TrackName.
                            If isPasswordOnly Then
                                log("RegistTrackSetting", True, info.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, info.TrackSetting.TrackName)
                            End If
                        Else
                            Dim name As String = ""
                            ' Fault parsing is wrapped so that an error while reading the fault
                            ' does not skip the failure log and the False result below.
                            Try
                                m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not (m_Fault Is Nothing) Then
                                name = m_Fault.detail.Result.ErrorDetails
                            End If
                            If isPasswordOnly Then
                                log("RegistTrackSetting", False, info.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, info.TrackSetting.TrackName)
                            End If
                            Return False
                        End If
                    End If
                Next

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
#End Region

#Region "RegistTrackSetting"
        ''' <summary>
        ''' Sends every entry regardless of its edit flag, choosing the mode per entry from its
        ''' TrackID. No progress events are raised. A non-ack reply stops the loop with False, and
        ''' an exception is logged as "Exception" before returning False.
        ''' </summary>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If isSupportTrack() = False Then
                Return True
            End If
            If _TrackInfoCollection Is Nothing Then
                Return True
            Else
                If _TrackInfoCollection.Count = 0 Then
                    Return True
                End If
            End If

            Dim i As Integer = 0
            Dim Progress As Integer = 1000
            Dim idx As Integer

            Dim autoGenerate As Boolean = False
            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
            Dim successNumber As Integer = 0
            Dim info As CTrackInfo

            Dim overWrite As Boolean = True

            Try
                For idx = 0 To _TrackInfoCollection.Count - 1
                    info = _TrackInfoCollection.Item(idx)

                    ' A Nothing, "0" or empty TrackID selects auto-generation without overwrite.
                    ' The Nothing test comes first so that Equals is never called on Nothing. The
                    ' caller's TrackID is then set to "1" in place before serializing, so the
                    ' caller's object is changed.
                    If info.TrackSetting.TrackID Is Nothing OrElse info.TrackSetting.TrackID.Equals("0") OrElse info.TrackSetting.TrackID.Equals("") Then
                        autoGenerate = True
                        overWrite = False
                        info.TrackSetting.TrackID = "1"
                    Else
                        ' A real TrackID writes over that ID on the device. Both flags are reset
                        ' on every pass, so one entry's mode never carries over to the next.
                        autoGenerate = False
                        overWrite = True
                    End If

                    Dim sendTag As String = CMessageUtility.GetTrackSettingMessage(info.TrackSetting, m_MessageNamespace)
                    ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                    Dim sendXml As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, autoGenerate.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, sendTag)

                    myLogger.XmlLog("RegistTrackSetting_In", sendXml)

                    ' XML送受信
                    Dim xml As String = m_Req.Request("AppReqSetTrackSetting", i, Progress, sendXml)

                    myLogger.XmlLog("RegistTrackSetting_Out", xml)
                    m_Response = xml
                    ' XML取得 成功
                    If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                        successNumber = successNumber + 1
                        If isPasswordOnly Then
                            log("RegistTrackSetting", True, info.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, info.TrackSetting.TrackName)
                        End If
                    Else
                        ' Same failure handling as in the update path: fault parsing errors are
                        ' swallowed, the failure is logged by ID or name, and False is returned.
                        Dim name As String = ""
                        Try
                            m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try
                        If Not (m_Fault Is Nothing) Then
                            name = m_Fault.detail.Result.ErrorDetails
                        End If
                        If isPasswordOnly Then
                            log("RegistTrackSetting", False, info.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, info.TrackSetting.TrackName)
                        End If
                        Return False
                    End If
                Next

            Catch ex As Exception
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try

            ' Reached only when every entry was acknowledged, or when the loop ran with nothing to
            ' reject.
            Return True
        End Function
#End Region

#Region "WriteTrackSettingForAppend"
        ''' <summary>
        ''' Sends only entries flagged Appended, each as a new track: Auto true, OverWrite false.
        ''' Other entries are skipped. The first rejection stops the loop and returns False.
        ''' </summary>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean
            If isSupportTrack() = False Then
                Return True
            End If
            If _TrackInfoCollection Is Nothing Then
                Return True
            Else
                If _TrackInfoCollection.Count = 0 Then
                    Return True
                End If
            End If

            Dim i As Integer = 0
            Dim Progress As Integer = 1000
            Dim idx As Integer

            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly()
            Dim successNumber As Integer = 0

            Dim info As CTrackInfo

            Dim autoGenerate As Boolean = True
            Dim overWrite As Boolean = False

            Dim Msg As String
            Dim CurrentMsg As String
            ' Progress text has the same format as the update path, but uses the append resource
            ' message.
            CurrentMsg = CResourceUtility.GetResourceMessage("SetTrackSettingAppendMsg")
            Msg = String.Concat("/", CStr(_TrackInfoCollection.Count))

            Try
                For idx = 0 To _TrackInfoCollection.Count - 1
                    info = _TrackInfoCollection.Item(idx)

                    If info.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        RaiseEvent NowExcutingStatus(String.Concat(CurrentMsg, CStr(idx + 1), Msg))

                        ' The caller's TrackID is set to "0" in place before serializing, so the
                        ' sent fragment carries ID "0" while Auto=true creates the entry.
                        info.TrackSetting.TrackID = "0"
                        Dim sendTag As String = CMessageUtility.GetTrackSettingMessage(info.TrackSetting, m_MessageNamespace)
                        ' 機器へ送信するXMLの生成(コマンド名と機器への設定項目)
                        Dim sendXml As String = String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, autoGenerate.ToString.ToLower, overWrite.ToString.ToLower, m_LockKey, sendTag)

                        myLogger.XmlLog("WriteTrackSettingForAppend_In", sendXml)

                        ' XML送受信
                        Dim xml As String = m_Req.Request("AppReqSetTrackSetting", i, Progress, sendXml)

                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", xml)
                        m_Response = xml
                        ' XML取得 成功
                        If CMessageUtility.IsAck(xml, m_MessageNamespace) Then
                            successNumber = successNumber + 1
                            If isPasswordOnly Then
                                log("RegistTrackSetting", True, info.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, info.TrackSetting.TrackName)
                            End If
                        Else
                            Dim name As String = ""
                            Try
                                ' A fault that cannot be parsed is ignored here, so the failure is
                                ' still logged and False returned.
                                m_Fault = CMessageUtility.GetFault(xml, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception
                            End Try
                            If Not (m_Fault Is Nothing) Then
                                name = m_Fault.detail.Result.ErrorDetails
                            End If
                            If isPasswordOnly Then
                                log("RegistTrackSetting", False, info.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, info.TrackSetting.TrackName)
                            End If
                            Return False
                        End If
                    End If
                Next

            Catch ex As Exception
                ' An unexpected exception is logged under the same "RegistTrackSetting" key with
                ' the text "Exception", and the method returns False.
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
            End Try

            Return True
        End Function
#End Region

#End Region

    End Class

End Namespace

Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Threading
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Data.Constant
Imports DRADEVIO.bt.psa.v4.DataConvertLibV3
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.OpenAPISDK.BaseLayer


#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Exceptions
Imports DRADEVIO.bt.psa.v4.SdkLibV401.Logger
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.UserAuth
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Exceptions
Imports DRADEVIO.bt.psa.v4.SdkLibV40.Logger
Namespace SdkLibV40.ComSequence
#End If
    Partial Public MustInherit Class CSdkSequence

        ''' <summary>
        ''' The timeout the user and track requests here pass (ms), as the other requests do.
        ''' </summary>
        Protected Const defaultTimeout As Integer = 1000


        ' ユーザー認証		ユーザー削除(リクエスト)
        Public Function DeleteUserAll() As Boolean

            ' If the device has no user-auth support, nothing is sent and the call reports
            ' success, so callers can run it on any device.
            Select Case isSupportUser()
                Case False
                    Return True
                Case Else

            End Select
            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = 1000
            Try
                ' AllItem is true, so the device is asked to remove every user-auth entry at once
                ' and no user ID is sent.
                Dim reqXML As String = String.Format("<AppReqDeleteUserAuthSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteUserAuthSetting>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteUserAll_In", reqXML)

                Dim resXML As String = m_Req.Request("AppReqDeleteUserAuthSetting", retValue, timeoutValue, reqXML)
                myLogger.XmlLog("DeleteUserAll_Out", resXML)
                ' m_Response keeps only the raw reply of the most recent request for later
                ' inspection.
                m_Response = resXML

                If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                    log("DeleteUserAll", True)
                Else
                    '	エラー時  - 内部でログの設定を行う
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    ' GetOpenApiError runs before the failure is logged, so it sees the fault just
                    ' parsed into m_Fault.
                    GetOpenApiError()
                    log("DeleteUserAll", False)
                    Return False
                End If

            Catch ex As Exception
                'catchをとおったときの処理を記述する
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
            Return True

        End Function


        ''' <summary>
        ''' Reads Private tracks from the device in pages of 100 with backup data requested. It
        ''' returns True when the device has no track support.
        ''' </summary>
        Public Function GetTrackSetting() As Boolean

            Select Case isSupportTrack()
                Case False
                    Return True
                Case Else

            End Select


            Dim retValue As Integer = 0
            Dim trackCnt As Integer
            Dim timeoutValue As Integer = 1000


            ' This is the page size. Together with the 10-pass loop it caps one read at 1000
            ' tracks.
            Dim requestCnt As Integer = 100

            Try
                For unitTrackCnt As Integer = 1 To 10

                    ' Start is 1-based. Pass 1 asks for 1-100, pass 2 for 101-200, and pass 10 for
                    ' 901-1000.
                    Dim offset As Integer = ((unitTrackCnt - 1) * requestCnt) + 1
                    Dim reqXML As String = String.Format("<AppReqGetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><TrackListCondition><TrackType>Private</TrackType><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></TrackListCondition></AppReqGetTrackSetting>", m_AuthKey, offset, requestCnt)

                    myLogger.XmlLog("GetTrackSetting_In", reqXML)

                    Dim resXML As String = m_Req.Request("AppReqGetTrackSetting", retValue, timeoutValue, reqXML)
                    myLogger.XmlLog("GetTrackSetting_Out", resXML)
                    m_Response = resXML

                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then


                        ' The return value is the number of tracks taken from this page and is
                        ' compared with the page size below. The tracks go into DeviceDataB02's
                        ' collection.
                        trackCnt = CMessageUtility.SetTrackList(resXML, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.TrackCollection)
                        ' A page shorter than requestCnt is the last one. A full page leads to the
                        ' next request, up to the tenth.
                        If trackCnt < requestCnt Then
                            Exit For
                        End If
                    Else
                        '	エラー時  - 内部でログの設定を行う
                        m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                        GetOpenApiError()
                        ' A non-ack on any page stops the read and returns False. Tracks from
                        ' earlier pages have already been passed to SetTrackList.
                        Return False
                    End If
                Next

            Catch ex As Exception
                'catchをとおったときの処理を記述する
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
            Return True

        End Function

        ''' <summary>
        ''' Sends only entries flagged Update, one request each, with Auto=false and OverWrite=true
        ''' so the ID in each setting is written over. Nothing or an empty collection returns True.
        ''' </summary>
        Public Function WriteTrackSettingForUpdate(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean


            Select Case isSupportTrack()
                Case False
                    Return True
                Case Else

            End Select

            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If


            ' Decides which field names the track in the log: the password for password-only track
            ' types, otherwise the name.
            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly

            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = defaultTimeout


            Dim auto As Boolean = False
            Dim overwrite As Boolean = True

            Dim successTrack As Integer = 0

            Dim trackIndex As Integer
            Dim oneTrackInfo As CTrackInfo
            '  登録
            Try
                For trackIndex = 0 To _TrackInfoCollection.Count - 1
                    oneTrackInfo = _TrackInfoCollection.Item(trackIndex)

                    ' Entries with any other EditFlag are skipped without a request or a log line.
                    If oneTrackInfo.EditFlag = CEnumDefine.EEditFlag.Modified Then


                        Dim settingsMessage As String = CMessageUtility.GetTrackSettingMessage(oneTrackInfo.TrackSetting, m_MessageNamespace)
                        Dim reqXML As String = _
                        String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, settingsMessage)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_In", reqXML)

                        Dim resXML As String = m_Req.Request("AppReqSetTrackSetting", retValue, timeoutValue, reqXML)
                        myLogger.XmlLog("WriteTrackSettingForUpdate_Out", resXML)
                        m_Response = resXML

                        If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                            successTrack += 1
                            If isPasswordOnly Then
                                log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            Dim reason As String = ""
                            ' A failure while parsing the fault is swallowed, so the item is still
                            ' logged and False is still returned.
                            Try
                                '	エラー時  - 内部でログの設定を行う
                                m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try
                            ' m_Fault is checked for Nothing before detail is read, because the
                            ' parse above may not have set it.
                            If Not m_Fault Is Nothing Then
                                reason = m_Fault.detail.Result.ErrorDetails
                            End If

                            If isPasswordOnly Then
                                log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackName)
                            End If
                            ' The first rejected track stops the loop. Tracks acknowledged before
                            ' it are not undone.
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
        End Function

        ''' <summary>
        ''' Sends every entry regardless of EditFlag. For each one, Auto and OverWrite are chosen
        ''' from whether it already has a track ID.
        ''' </summary>
        Public Function RegistTrackSetting(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            Select Case isSupportTrack
                Case False
                    Return True
                Case Else

            End Select



            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If


            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly

            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = defaultTimeout


            Dim auto As Boolean = False
            Dim overwrite As Boolean = True

            Dim successTrack As Integer = 0

            Dim trackIndex As Integer
            Dim oneTrackInfo As CTrackInfo
            '  登録
            Try
                For trackIndex = 0 To _TrackInfoCollection.Count - 1
                    oneTrackInfo = _TrackInfoCollection.Item(trackIndex)
                    ' A missing, "0" or empty ID means new: Auto=true and OverWrite=false. The
                    ' caller's TrackID is then changed to "1" before the message is built.
                    If oneTrackInfo.TrackSetting.TrackID Is Nothing OrElse oneTrackInfo.TrackSetting.TrackID.Equals("0") OrElse oneTrackInfo.TrackSetting.TrackID.Equals("") Then
                        auto = True
                        overwrite = False
                        oneTrackInfo.TrackSetting.TrackID = "1"
                    Else
                        ' Both flags are set on every pass, so the choice for one entry never
                        ' carries over to the next.
                        auto = False
                        overwrite = True
                    End If

                    Dim settingsMessage As String = CMessageUtility.GetTrackSettingMessage(oneTrackInfo.TrackSetting, m_MessageNamespace)
                    Dim reqXML As String = _
                    String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, settingsMessage)
                    myLogger.XmlLog("RegistTrackSetting_In", reqXML)

                    Dim resXML As String = m_Req.Request("AppReqSetTrackSetting", retValue, timeoutValue, reqXML)
                    myLogger.XmlLog("RegistTrackSetting_Out", resXML)
                    m_Response = resXML

                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                        successTrack += 1
                        If isPasswordOnly Then
                            log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackName)
                        End If
                    Else
                        Dim reason As String = ""
                        Try
                            '	エラー時  - 内部でログの設定を行う
                            m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        If Not m_Fault Is Nothing Then
                            reason = m_Fault.detail.Result.ErrorDetails
                        End If

                        If isPasswordOnly Then
                            log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackID)
                        Else
                            log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackName)
                        End If
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try

        End Function

        ''' <summary>
        ''' Sends only entries flagged Append, always with Auto=true and OverWrite=false.
        ''' </summary>
        Public Function WriteTrackSettingForAppend(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            Select Case isSupportTrack
                Case False
                    Return True
                Case Else

            End Select


            If _TrackInfoCollection Is Nothing OrElse _TrackInfoCollection.Count = 0 Then
                Return True
            End If


            Dim isPasswordOnly As Boolean = isTrackTypePasswordOnly

            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = defaultTimeout


            Dim auto As Boolean = True
            Dim overwrite As Boolean = False

            Dim successTrack As Integer = 0

            Dim trackIndex As Integer
            Dim oneTrackInfo As CTrackInfo
            '  登録
            Try
                For trackIndex = 0 To _TrackInfoCollection.Count - 1
                    oneTrackInfo = _TrackInfoCollection.Item(trackIndex)

                    If oneTrackInfo.EditFlag = CEnumDefine.EEditFlag.Appended Then
                        ' This changes the caller's entry: its TrackID becomes "0" before the
                        ' message is built.
                        oneTrackInfo.TrackSetting.TrackID = "0"

                        Dim settingsMessage As String = CMessageUtility.GetTrackSettingMessage(oneTrackInfo.TrackSetting, m_MessageNamespace)
                        Dim reqXML As String = _
                        String.Format("<AppReqSetTrackSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetTrackSetting>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, settingsMessage)
                        myLogger.XmlLog("WriteTrackSettingForAppend_In", reqXML)

                        Dim resXML As String = m_Req.Request("AppReqSetTrackSetting", retValue, timeoutValue, reqXML)
                        myLogger.XmlLog("WriteTrackSettingForAppend_Out", resXML)
                        m_Response = resXML

                        If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                            successTrack += 1
                            If isPasswordOnly Then
                                log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", True, oneTrackInfo.TrackSetting.TrackName)
                            End If
                        Else
                            Dim reason As String = ""
                            Try
                                '	エラー時  - 内部でログの設定を行う
                                m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                                GetOpenApiError()
                            Catch ex As Exception

                            End Try
                            If Not m_Fault Is Nothing Then
                                reason = m_Fault.detail.Result.ErrorDetails
                            End If

                            If isPasswordOnly Then
                                log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackID)
                            Else
                                log("RegistTrackSetting", False, oneTrackInfo.TrackSetting.TrackName)
                            End If
                            Return False
                        End If
                    End If
                Next
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                log("RegistTrackSetting", False, "Exception")
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
        End Function

        ''' <summary>
        ''' Uploads the whole track list as one CSV package attached to a single
        ''' AppReqSetPackageData request.
        ''' </summary>
        Public Function WriteTrackByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
            Select Case isSupportTrack()
                Case False
                    Return True
                Case Else
            End Select

            Dim setPackageData As CAppReqSetPackageData

            Dim timeoutValue As Integer = 1000
            Dim retValue As Integer = 0

            Dim curstep As Integer = 0
            Dim maxstep As Integer = 0
            Dim auto As Boolean = True
            setPackageData = New CAppReqSetPackageData
            ' The attachment is a temporary file that the Finally block removes.
            Dim _attachFileName As String = getAttachFileName("tmppkgt0")
            Try
                '  送信
                ' オペレーション情報
                setPackageData.OperatorInfo.AuthKey = m_AuthKey
                setPackageData.LockKey = m_LockKey

                setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Track

                ' With reporting on, the report target is this instance's address and callback
                ' port.
                setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                setPackageData.ReportInfo.Address = m_MyAddress
                setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort

                setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv

                setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID rises before every upload, so each package from this instance carries a
                ' new ID.
                m_FileID += 1
                setPackageData.FileID = m_FileID

                Dim reqXML As String = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
                ' The CSV is built from DeviceData.Authentication.TrackCollection, using the OAP
                ' major and minor version and the product name. It must exist before the request
                ' below attaches it.
                CMessageUtility.MakeTrackPackageData(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, _attachFileName, m_targetDevice.DeviceData.Authentication.TrackCollection)

                myLogger.XmlLog("WriteTrackByPackage_In", reqXML)

                ' This overload takes the attachment path and the auto flag along with the XML.
                Dim resXML As String = m_Req.Request("AppReqSetPackageData", retValue, timeoutValue, reqXML, _attachFileName, auto)
                myLogger.XmlLog("WriteTrackByPackage_Out", resXML)
                m_Response = resXML

                If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                    log("SetPackageData", True, GetMessageResource("TrackSetting"))
                Else
                    '	エラー時  - 内部でログの設定を行う
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("TrackSetting"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                Return False
            Finally
                'このブロックの処理を常に実行する
                executedCount = curstep
                ' The temporary package file is deleted whether the upload was acknowledged,
                ' rejected or threw.
                If System.IO.File.Exists(_attachFileName) = True Then
                    System.IO.File.Delete(_attachFileName)
                End If
            End Try
        End Function

        ''' <summary>
        ''' Deletes tracks one request at a time by TrackID. An empty collection returns True. A
        ''' Nothing collection throws inside Try, which logs "Exception" and returns False.
        ''' </summary>
        Public Function DeleteTrack(ByVal _TrackInfoCollection As CTrackInfoCollection) As Boolean

            Select Case isSupportTrack()
                Case False
                    Return True
                Case Else
            End Select


            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = defaultTimeout


            Dim auto As Boolean = False
            Dim overwrite As Boolean = True

            Dim trackIndex As Integer
            Dim oneTrackInfo As CTrackInfo
            Try
                For trackIndex = 0 To _TrackInfoCollection.Count - 1
                    oneTrackInfo = _TrackInfoCollection.Item(trackIndex)


                    ' AllItem is false, so only the single TrackID given is removed.
                    Dim reqXML As String = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><TrackID>{2}</TrackID></AppReqDeleteTrack>", m_AuthKey, m_LockKey, oneTrackInfo.TrackSetting.TrackID)
                    myLogger.XmlLog("DeleteTrack_In", reqXML)

                    Dim resXML As String = m_Req.Request("AppReqDeleteTrack", retValue, timeoutValue, reqXML)
                    myLogger.XmlLog("DeleteTrack_Out", resXML)
                    m_Response = resXML

                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then

                        log("DeleteTrack", True, oneTrackInfo.TrackSetting.TrackName)
                    Else
                        '	エラー時  - 内部でログの設定を行う
                        m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                        GetOpenApiError()
                        log("DeleteTrack", False, oneTrackInfo.TrackSetting.TrackName)
                        ' The first rejected delete stops the loop. Earlier deletions stay done.
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                log("DeleteTrack", False, "Exception")
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
        End Function

        Public Function DeleteTrackAll() As Boolean


            Select Case isSupportTrack()
                Case False
                    Return True
                Case Else
            End Select



            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = 1000
            Try
                ' AllItem true with no TrackID asks the device to delete every track.
                Dim reqXML As String = String.Format("<AppReqDeleteTrack><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteTrack>", m_AuthKey, m_LockKey)
                myLogger.XmlLog("DeleteTrackAll_In", reqXML)

                Dim resXML As String = m_Req.Request("AppReqDeleteTrack", retValue, timeoutValue, reqXML)
                myLogger.XmlLog("DeleteTrackAll_Out", resXML)
                m_Response = resXML

                If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                    log("DeleteTrackAll", True)
                Else
                    '	エラー時  - 内部でログの設定を行う
                    m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteTrackAll", False)
                    Return False
                End If


            Catch ex As Exception
                ' Unlike DeleteUserAll, an exception here is logged as a failure before returning
                ' False.
                log("DeleteTrackAll", False)
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Registers each entry of abbrList with Auto=false and OverWrite=true and stops at the
        ''' first rejection. A Nothing list throws inside Try and returns False.
        ''' </summary>
        Public Function RegistAbbr(ByVal abbrList As CAbbrCollection) As Boolean
            Select Case isSupportAbbr()
                Case False
                    Return True
                Case Else
            End Select


            Dim retValue As Integer = 0
            Dim timeoutValue As Integer = defaultTimeout

            Dim auto As Boolean = False
            Dim overwrite As Boolean = True

            Dim successAbbr As Integer = 0
            Dim curAbbr As Integer = 0
            Dim abbrIndex As Integer
            Dim oneAbbr As CAbbr
            '  登録
            Try
                For abbrIndex = 0 To abbrList.Count - 1
                    oneAbbr = abbrList.Item(abbrIndex)
                    ' curAbbr is 1-based, so the pause below comes before the 20th, 40th, 60th and
                    ' later requests. For 50 entries that is two waits of 700 ms, 1.4 s in total.
                    curAbbr += 1
                    'ワークアラウンド
                    If curAbbr Mod 20 = 0 Then
                        Thread.Sleep(700)
                    End If
                    Dim settingsMessage As String = CMessageUtility.GetAbbrMessageForMaintenanceAppend(oneAbbr, m_MessageNamespace)
                    Dim reqXML As String = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", m_AuthKey, auto.ToString.ToLower, overwrite.ToString.ToLower, m_LockKey, settingsMessage)
                    myLogger.XmlLog("RegistAbbr_In", reqXML)

                    Dim resXML As String = m_Req.Request("AppReqSetAbbr", retValue, timeoutValue, reqXML)
                    myLogger.XmlLog("RegistAbbr_Out", resXML)
                    m_Response = resXML

                    If CMessageUtility.IsAck(resXML, m_MessageNamespace) = True Then
                        successAbbr += 1
                        log("RegistAbbr", True, oneAbbr.Name)
                    Else
                        Dim reason As String = ""
                        Try
                            '	エラー時  - 内部でログの設定を行う
                            m_Fault = CMessageUtility.GetFault(resXML, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception

                        End Try
                        If Not m_Fault Is Nothing Then
                            ' The fault detail is read only when a fault object is present.
                            reason = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistAbbr", False, oneAbbr.Name)
                        Return False
                    End If
                Next
                Return True
            Catch ex As Exception
                'catchをとおったときの処理を記述する
                log("RegistAbbr", False, "Exception")
                Return False
            Finally
                'このブロックの処理を常に実行する
            End Try

        End Function


    End Class
End Namespace

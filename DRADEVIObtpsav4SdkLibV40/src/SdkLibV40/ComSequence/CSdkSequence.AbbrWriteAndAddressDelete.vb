Imports System.IO
Imports System.Threading
Imports System.Xml.Schema

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

#If SDKLIBV401 Then
Imports DRADEVIO.bt.psa.v4.SdkLibV401
Imports DRADEVIO.bt.psa.v4.DataConvertV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV401.Device.Address.Parameter
Namespace SdkLibV401.ComSequence
#Else
Imports DRADEVIO.bt.psa.v4.SdkLibV40
Imports DRADEVIO.bt.psa.v4.DataConvertV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Authentication
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV40.Device.Address.Parameter
Namespace SdkLibV40.ComSequence
#End If

Partial Public MustInherit Class CSdkSequence


    ''' <summary>
    ''' Registers each entry flagged DirectEditSettings as a new speed-dial entry. It returns True
    ''' if the device lacks speed-dial support, and on an empty list. It stops at the first rejected
    ''' entry and returns False. Entries already registered before that one stay on the device.
    ''' </summary>
    Public Function WriteAbbrForAppend(ByVal abbrList As CAbbrCollection) As Boolean
        'Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportAbbr()) Then
            ' An unsupported feature counts as success, so a batch run over mixed devices
            ' continues.
            Return True
        End If

        ' 電話帳登録
        Dim retValue As Boolean

        Dim retry As Integer = 0
        retValue = True
        Dim overWrite As Boolean = False
        Dim executeCount As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim isSuccess As Boolean

        Dim index As Integer = 0
        Dim registMessage As String
        Dim abbrOnce As CAbbr
        Dim processMessage As String
        Dim responseMessage As String

        isSuccess = True
        index = 0

        Try
            Dim i As Integer


            For i = 0 To abbrList.Count - 1
                abbrOnce = abbrList.Item(i)

                ' Entries with any other edit flag are passed over without a request or a log
                ' line.
                If CType(abbrOnce.EditFlag, CEnumDefine.EEditFlag) = CEnumDefine.EEditFlag.Modified Then

                    ' An entry whose send mode the device cannot take is logged as registered
                    ' without being sent.
                    If isSupportedSendMode(abbrOnce) Then

                        index = index + 1

                        ' index counts only entries actually sent. The pause falls before the
                        ' 20th, 40th and later sends, so 45 sends add two pauses, 1.4 seconds in
                        ' all.
                        If index Mod 20 = 0 Then
                            System.Threading.Thread.Sleep(700)
                        End If
                        ' 20毎にスリープ

                        abbrOnce.AbbrNo = "0"
                        ' タグでAbbrNoを指定するのをやめた場合は,ここの設定も不要
                        registMessage = CMessageUtility.GetAbbrMessageForMaintenanceAppend(abbrOnce, Me.m_MessageNamespace)
                        ' CStr on a Boolean gives "True" or "False", so ToLower yields the "true"
                        ' and "false" the XML expects. Since isSuccess is never changed here, Auto
                        ' is always sent as true and OverWrite as false.
                        processMessage = String.Format("<AppReqSetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetAbbr>", Me.m_AuthKey, CStr(isSuccess).ToLower, CStr(overWrite).ToLower, Me.m_LockKey, registMessage)
                        myLogger.XmlLog("WriteAbbrForAppend_In", processMessage)


                        responseMessage = Me.m_Req.Request("AppReqSetAbbr", retry, timeoutSec, processMessage)
                        myLogger.XmlLog("WriteAbbrForAppend_Out", responseMessage)

                        m_Response = responseMessage

                        ' The device picks the number, so the entry takes the AbbrNo from the
                        ' reply. A later delete by AbbrNo relies on this value.
                        If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                            ' 正常の場合
                            ' Abbrの登録件数をカウントアップ
                            executeCount = executeCount + 1
                            log("RegistAbbr", True, abbrOnce.Name)

                            'AbbrNoの取り直し
                            abbrOnce.AbbrNo = CMessageUtility.GetAbbrNo(responseMessage, Me.m_MessageNamespace)
                        Else ' Error
                            ' A reply that cannot be parsed as a fault must not throw here. The
                            ' entry is still logged as failed and False is returned.
                            Try
                                'FaultOnce
                                m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                                GetOpenApiError()

                            Catch ex As Exception

                            End Try

                            Dim errorMessage As String = ""
                            ' m_Fault may be Nothing when the fault could not be read.
                            If (m_Fault IsNot Nothing) Then
                                errorMessage = m_Fault.detail.Result.ErrorDetails
                            End If


                            log("RegistAbbr", False, abbrOnce.Name)
                            Return False
                        End If
                    Else
                        log("RegistAbbr", True, abbrOnce.Name)
                    End If

                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Uploads the whole speed-dial collection of m_targetDevice as one CSV package; the collection
    ''' is not taken as a parameter. The device reports back to m_MyAddress on
    ''' m_CurrentCallbackPort. A True result means only that the device accepted the upload request.
    ''' </summary>
    Public Function WriteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        'Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportAbbr()) Then
            Return True
        End If


        ' 電話帳登録
        Dim isSuccess As Boolean
        Dim retry As Integer = 0
        Dim executeCount As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim index As Integer = 0
        isSuccess = True

        Dim postData As CAppReqSetPackageData = New CAppReqSetPackageData
        Dim strFilePathName As String = getAttachFileName("tmppkga0")
        Dim postMsg As String
        Dim responceMsg As String
        Try
            postData.OperatorInfo.AuthKey = Me.m_AuthKey
            postData.LockKey = Me.m_LockKey
            ' With StartFlag Off and Operation Add, this upload adds speed-dial entries from the
            ' file.
            postData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            postData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            postData.ReportInfo.Address = Me.m_MyAddress
            postData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            postData.Operation = CAppReqSetPackageData.OperationEnum.Add
            postData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            postData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

            ' The ID is bumped before serialisation so the XML and the file belong to the same new
            ' ID.
            m_FileID = m_FileID + 1
            postData.FileID = m_FileID
            postMsg = CXmlSerializeUtility.GetSerializedXml(postData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)
            ' The CSV is written to the temporary path after the request XML is built but before
            ' the request is sent, which attaches it.
            CMessageUtility.MakeAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, m_ProductName, strFilePathName, m_targetDevice.DeviceData.Address.AbbrCollection)

            'Request
            myLogger.XmlLog("WriteAbbrByPackage_In", postMsg)

            ' Unlike the per-entry calls, this request also passes the file path for attachment.
            responceMsg = Me.m_Req.Request("AppReqSetPackageData", retry, timeoutSec, postMsg, strFilePathName, isSuccess)
            myLogger.XmlLog("WriteAbbrByPackage_Out", responceMsg)

            m_Response = responceMsg
            'OK
            If (CMessageUtility.IsAck(responceMsg, Me.m_MessageNamespace)) Then
                log("SetPackageData", True, GetMessageResource("Abbr"))
            Else
                'NG
                'Fault
                m_Fault = CMessageUtility.GetFault(responceMsg, Me.m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("Abbr"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' The ByRef count and the file cleanup run on success, on rejection and on exception
            ' alike.
            executedCount = executeCount
            '履歴情報のファイル削除
            If File.Exists(strFilePathName) Then
                ' A failed delete of the temporary file is swallowed so cleanup never turns the
                ' result into an exception.
                Try      '2009-07-17発生アプリ異常終了の対応 Try-Catch追加
                    File.Delete(strFilePathName)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function


    ''' <summary>
    ''' Deletes public speed-dial entries by their AbbrNo. It stops at the first rejection and
    ''' returns False. Entries deleted before that one stay deleted, and an empty list returns True.
    ''' </summary>
    Public Function DeleteAbbr(ByVal abbrList As CAbbrCollection) As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportAbbr()) Then
            Return True
        End If

        ' 電話帳削除

        Dim retValue As Boolean

        Dim overWrite As Boolean = False
        Dim retValue2 As Boolean = True

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim processMessage As String
        Dim responseMessage As String

        Dim deleteCount As Integer

        deleteCount = 0

        Dim abbrOnce As CAbbr
        Try
            ' ABook Delete
            Dim i As Integer
            For i = 0 To abbrList.Count - 1
                abbrOnce = abbrList.Item(i)

                ' AllItem false limits the delete to the one AbbrNo given.
                processMessage = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><AbbrNo>{2}</AbbrNo></AppReqDeleteAbbr>", Me.m_AuthKey, Me.m_LockKey, abbrOnce.AbbrNo)
                myLogger.XmlLog("DeleteAbbr_In", processMessage)

                responseMessage = Me.m_Req.Request("AppReqDeleteAbbr", retry, timeoutSec, processMessage)
                myLogger.XmlLog("DeleteAbbr_Out", responseMessage)

                m_Response = responseMessage

                If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                    ' 正常の場合
                    ' Abbrの削除件数カウントアップ
                    deleteCount += 1
                    log("DeleteAbbr", True, abbrOnce.AbbrNo)
                Else ' Error
                    'Fault
                    m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteAbbr", retValue, abbrOnce.AbbrNo)
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Deletes public groups by GroupAbbrNo, one request each. It stops at the first rejection; an
    ''' exception is logged and returns False.
    ''' </summary>
    Public Function DeleteGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportAbbr()) Then
            Return True
        End If

        ' GroupAbbr削除
        Dim overWrite As Boolean = False
        Dim retValue2 As Boolean = True

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim processMessage As String
        Dim responseMessage As String

        Dim deleteCount As Integer

        deleteCount = 0

        Dim grpAbbrOnce As CGroupAbbr

        Try
            ' ABook Delete
            Dim i As Integer
            For i = 0 To grpList.Count - 1
                grpAbbrOnce = grpList.Item(i)

                processMessage = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><AddressKind>Public</AddressKind><GroupAbbrNo>{2}</GroupAbbrNo></AppReqDeleteGroupAbbr>", Me.m_AuthKey, Me.m_LockKey, grpAbbrOnce.GroupAbbrNo)
                myLogger.XmlLog("DeleteGroupAbbr_In", processMessage)

                responseMessage = Me.m_Req.Request("AppReqDeleteGroupAbbr", retry, timeoutSec, processMessage)
                myLogger.XmlLog("DeleteGroupAbbr_Out", responseMessage)

                m_Response = responseMessage

                If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                    ' 正常の場合
                    ' GroupAbbrの削除件数カウントアップ
                    deleteCount += 1
                    log("DeleteGroupAbbr", True, grpAbbrOnce.GroupAbbrNo)
                Else ' Error
                    'Fault
                    m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteGroupAbbr", False, grpAbbrOnce.GroupAbbrNo)
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            log("DeleteGroupAbbr", False, "Exception")
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Deletes program keys by KeyNo, one request each, and stops at the first rejection. Support
    ''' is checked with isSupportAbbr here, unlike the bulk delete.
    ''' </summary>
    Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
        If Not Me.isSupportProgramKey() Then
            Return True
        End If

        ' ProgramKey削除
        Dim retValue As Boolean

        Dim overWrite As Boolean = False
        Dim retValue2 As Boolean = True

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim processMessage As String
        Dim responseMessage As String

        Dim deleteCount As Integer

        deleteCount = 0

        Dim pgOnce As CProgramKey

        Try
            ' ABook Delete
            Dim i As Integer
            For i = 0 To pgList.Count - 1
                pgOnce = pgList.Item(i)

                processMessage = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>false</AllItem><KeyNo>{2}</KeyNo></AppReqDeleteProgramKey>", Me.m_AuthKey, Me.m_LockKey, pgOnce.KeyNo)
                myLogger.XmlLog("DeleteProgramKey_In", processMessage)

                responseMessage = Me.m_Req.Request("AppReqDeleteProgramKey", retry, timeoutSec, processMessage)
                myLogger.XmlLog("DeleteProgramKey_Out", responseMessage)

                m_Response = responseMessage

                If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                    ' 正常の場合
                    ' ProgramKeyの削除件数カウントアップ
                    deleteCount += 1
                    log("DeleteProgramKey", True, pgOnce.KeyNo)
                Else ' Error
                    'Fault
                    m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKey", retValue, pgOnce.KeyNo)
                    Return False
                End If

            Next
            Return True
        Catch ex As Exception
            log("DeleteProgramKey", False, "Exception")
            Return False
        Finally
        End Try
    End Function
    '20140219 SMime Delete


    ''' <summary>
    ''' AllItem true removes every speed-dial entry in one request, so no numbers are sent.
    ''' </summary>
    Public Function DeleteAbbrAll() As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportAbbr()) Then
            Return True
        End If

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Try
            ' Abbr削除

            ' Abbr削除メッセージの作成
            Dim processMessage As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", Me.m_AuthKey, Me.m_LockKey)
            myLogger.XmlLog("DeleteAbbrAll_In", processMessage)

            ' リクエスト送信
            Dim responseMessage As String = Me.m_Req.Request("AppReqDeleteAbbr", retry, timeoutSec, processMessage)
            myLogger.XmlLog("DeleteAbbrAll_Out", responseMessage)

            m_Response = responseMessage

            If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                ' 正常の場合
                log("DeleteAbbrAll", True)

            Else ' Error
                'Fault
                m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                GetOpenApiError()
                log("DeleteAbbrAll", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            log("DeleteAbbrAll", False)
            Return False
        Finally
        End Try
    End Function

    ''' <summary>
    ''' Gated on group support, not on speed-dial support. It removes every group in one request.
    ''' </summary>
    Public Function DeleteGroupAbbrAll() As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportGroupAbbr()) Then
            Return True
        End If

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Try
            ' GroupAbbr削除メッセージの作成
            Dim processMessage As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", Me.m_AuthKey, Me.m_LockKey)
            myLogger.XmlLog("DeleteGroupAbbrAll_In", processMessage)

            ' リクエスト送信
            Dim responseMessage As String = Me.m_Req.Request("AppReqDeleteGroupAbbr", retry, timeoutSec, processMessage)
            myLogger.XmlLog("DeleteGroupAbbrAll_Out", responseMessage)

            m_Response = responseMessage

            If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                ' 正常の場合
                log("DeleteGroupAbbrAll", True)
            Else ' Error
                'Fault
                m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                GetOpenApiError()
                log("DeleteGroupAbbrAll", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            log("DeleteGroupAbbrAll", False)
            Return False
        Finally
        End Try
    End Function


    ''' <summary>
    ''' Removes every program key in one request; gated on program key support.
    ''' </summary>
    Public Function DeleteProgramKeyAll() As Boolean
        If Not Me.isSupportProgramKey() Then
            Return True
        End If

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Try
            ' ProgramKey削除メッセージの作成
            Dim processMessage As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", Me.m_AuthKey, Me.m_LockKey)
            myLogger.XmlLog("DeleteProgramKeyAll_In", processMessage)

            ' リクエスト送信
            Dim responseMessage As String = Me.m_Req.Request("AppReqDeleteProgramKey", retry, timeoutSec, processMessage)
            myLogger.XmlLog("DeleteProgramKeyAll_Out", responseMessage)

            m_Response = responseMessage

            If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                ' 正常の場合
                log("DeleteProgramKeyAll", True)
            Else ' Error
                'Fault
                m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                GetOpenApiError()
                log("DeleteProgramKeyAll", False)
                Return False
            End If
            Return True

        Catch ex As Exception
            log("DeleteProgramKeyAll", False)
            Return False
        Finally
        End Try
    End Function
    ''' <summary>
    ''' GroupAbbrを更新する
    ''' </summary>
    Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportGroupAbbr()) Then
            Return True
        End If

        ' GroupAbbr登録
        Dim auto As Boolean = False
        Dim overWrite As Boolean = True
        Dim executeCount As Integer = 0

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim registMessage As String = ""
        Dim processMessage As String
        Dim responseMessage As String

        Dim grpAbbrOnce As CGroupAbbr

        executeCount = 0
        Dim index As Integer = 0

        Try

            ' ABook Setting
            Dim i As Integer
            For i = 0 To grpList.Count - 1

                grpAbbrOnce = grpList.Item(i)


                ' Groups with any other edit flag are not sent.
                If CType(grpAbbrOnce.EditFlag, CEnumDefine.EEditFlag) = CEnumDefine.EEditFlag.Modified Then

                    index = index + 1

                    registMessage = registMessage.Replace("<SendGroup />", "")

                    registMessage = CMessageUtility.GetGroupAbbrMessage(grpAbbrOnce, Me.m_MessageNamespace)
                    processMessage = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", Me.m_AuthKey, CStr(auto).ToLower, CStr(overWrite).ToLower, Me.m_LockKey, registMessage)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", processMessage)

                    responseMessage = Me.m_Req.Request("AppReqSetGroupAbbr", retry, timeoutSec, processMessage)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", responseMessage)

                    m_Response = responseMessage

                    If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                        ' 正常の場合
                        ' GroupAbbrの登録件数カウントアップ
                        executeCount = executeCount + 1
                        log("RegistGroupAbbr", True, grpAbbrOnce.Name)

                    Else ' Error
                        ' A reply that cannot be parsed as a fault is ignored, so the loop goes on
                        ' to the next group.
                        Try
                            'faultの呼び出し
                            m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                            GetOpenApiError()

                        Catch ex As Exception

                        End Try


                        Dim errorMessage As String = ""
                        If (m_Fault IsNot Nothing) Then
                            errorMessage = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistGroupAbbr", False, grpAbbrOnce.Name)

                    End If

                End If

            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
            grpAbbrOnce = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Sends every group in the list whatever its edit flag, with Auto false and OverWrite true.
    ''' Unlike the update method, it stops at the first rejection and returns False. Groups written
    ''' before that one stay on the device.
    ''' </summary>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean
        ' Abbrをサポートしていない場合正常終了(True)とする
        If (Not isSupportGroupAbbr()) Then
            Return True
        End If

        ' GroupAbbr登録
        Dim auto As Boolean = False
        Dim overWrite As Boolean = True
        Dim executeCount As Integer = 0

        Dim retry As Integer = 0
        Dim timeoutSec As Integer = 1000

        Dim registMessage As String
        Dim processMessage As String
        Dim responseMessage As String

        Dim grpAbbrOnce As CGroupAbbr

        executeCount = 0
        Dim index As Integer = 0

        Try

            ' ABook Setting
            Dim i As Integer
            For i = 0 To grpList.Count - 1

                grpAbbrOnce = grpList.Item(i)


                index = index + 1


                registMessage = CMessageUtility.GetGroupAbbrMessage(grpAbbrOnce, Me.m_MessageNamespace)
                processMessage = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", Me.m_AuthKey, CStr(auto).ToLower, CStr(overWrite).ToLower, Me.m_LockKey, registMessage)
                myLogger.XmlLog("RegistGroupAbbr_In", processMessage)

                responseMessage = Me.m_Req.Request("AppReqSetGroupAbbr", retry, timeoutSec, processMessage)
                myLogger.XmlLog("RegistGroupAbbr_Out", responseMessage)

                m_Response = responseMessage

                If CMessageUtility.IsAck(responseMessage, Me.m_MessageNamespace) Then
                    ' 正常の場合
                    ' GroupAbbrの登録件数カウントアップ
                    executeCount = executeCount + 1
                    log("RegistGroupAbbr", True, grpAbbrOnce.Name)
                Else ' Error
                    ' A fault that cannot be read is ignored so the failure is still logged and
                    ' returned.
                    Try
                        'faultの呼び出し
                        m_Fault = CMessageUtility.GetFault(responseMessage, Me.m_MessageNamespace)
                        GetOpenApiError()

                    Catch ex As Exception

                    End Try


                    Dim errorMessage As String = ""
                    If (m_Fault IsNot Nothing) Then
                        errorMessage = m_Fault.detail.Result.ErrorDetails
                    End If

                    log("RegistGroupAbbr", False, grpAbbrOnce.Name)

                    Return False

                End If

            Next

            Return True
        Catch ex As Exception
            Return False
        Finally
            grpAbbrOnce = Nothing
        End Try
    End Function


End Class

End Namespace

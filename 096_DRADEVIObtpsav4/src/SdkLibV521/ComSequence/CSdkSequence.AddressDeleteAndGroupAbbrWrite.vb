' Deletes and writes device address-book data through XML OpenAPI requests: program keys, S/MIME
' settings, abbreviated entries and group abbreviated entries. Every public method except
' WriteStartByPackage first checks a support flag and returns True without contacting the device
' when the feature is unsupported. The methods then build a request carrying m_AuthKey and
' m_LockKey, log it with the key hidden by MaskAuthKey, send it through m_Req.Request, log the raw
' reply and keep it in m_Response. An ACK is logged as success; otherwise m_Fault is filled from
' the reply, GetOpenApiError runs and the failure is logged. The per-item loops raise
' NowExcutingStatus with an "n/total" counter, and the two package methods build a CSV attachment
' in a temporary file that their Finally blocks delete.
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports System.IO
Imports System.Text.RegularExpressions

Namespace SdkLibV521.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Fields and Properties Common"
#End Region


#Region "DeleteProgramKey ucAbbr"
    ''' <summary>
    ''' Delete program key  in the device
    ''' </summary>
    ''' <param name="pgList">program key list</param>
    ''' <returns>true:successfully,false:unsuccessful</returns>
    ''' <remarks></remarks>
    Public Function DeleteProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
        'If not support, return success
        If Not isSupportProgramKey() Then
            ' An unsupported feature counts as success, so the caller's sequence goes on without
            ' any request being sent.
            Return True
        End If

        ' callMode and retryInterval are passed unchanged to m_Req.Request on every send;
        ' retryCount is not passed anywhere.
        Dim callMode As Integer = 0
        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000

        Dim resultDeleteProgramKey As Boolean = False
        Dim resultRetry As Boolean = True

        Dim AbbrCount As Integer = 0


        Dim v As CProgramKey
        Dim strReport As String
        Dim strReportSet As String = CResourceUtility.GetResourceMessage("DeleteProgramKeyMsg")
        ' pgList must not be Nothing: its Count is read here, before the Try, so a null list
        ' throws to the caller instead of returning False. With 10 keys, the third status message
        ' is the resource text followed by "3/10".
        strReport = "/" & pgList.Count
        Try
            ' One request per key, in list order; an empty collection skips the loop and the
            ' method returns True.
            For ipg As Integer = 0 To pgList.Count - 1 Step 1
                ' Send message
                RaiseEvent NowExcutingStatus(strReportSet + CStr(ipg + 1) + strReport)

                v = pgList.Item(ipg)
                ' AllItem false together with KeyNo selects this one key, while
                ' DeleteProgramKeyAll sends AllItem true with no KeyNo.
                Dim rqStr As String = String.Format("<AppReqDeleteProgramKey>" +
                                        "<RequestItem>ProgramKey</RequestItem>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<LockKey>{1}</LockKey>" +
                                        "<AllItem>false</AllItem>" +
                                        "<KeyNo>{2}</KeyNo>" +
                                        "</AppReqDeleteProgramKey>", m_AuthKey, m_LockKey, v.KeyNo)

                ' Only the outgoing request is masked; the reply on the next log line is written
                ' as received.
                myLogger.XmlLog("DeleteProgramKey_In", MaskAuthKey(rqStr))

                ' Send Request
                Dim resStr As String = m_Req.Request("AppReqDeleteProgramKey", callMode, retryInterval, rqStr)
                myLogger.XmlLog("DeleteProgramKey_Out", resStr)
                ' m_Response always holds the latest reply, so after an early return it holds the
                ' NACK that stopped the loop.
                m_Response = resStr

                'ACK/NACK handle
                If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                    AbbrCount = AbbrCount + 1
                    log("DeleteProgramKey", True, v.KeyNo)
                Else
                    ' The first NACK ends the method: keys earlier in the list were already sent
                    ' and acknowledged, and later keys are never sent.
                    m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("DeleteProgramKey", False, v.KeyNo)
                    resultDeleteProgramKey = False
                    Return resultDeleteProgramKey
                End If

            Next
            ''''''''''''3.Complete
            resultDeleteProgramKey = True
            Return resultDeleteProgramKey
        Catch ex As Exception
            ' Any exception, including one thrown by GetFault on a malformed reply, lands here.
            ' The log entry carries "Exception" instead of a key number, and m_Fault is not
            ' updated.
            log("DeleteProgramKey", False, "Exception")
            resultDeleteProgramKey = False
            Return resultDeleteProgramKey
        End Try

    End Function

    ''' <summary>
    ''' Delete S/Mime information from device
    ''' </summary>
    ''' <param name="smimeDataList">S/Mime information</param>
    ''' <returns>true:successfully,false:unsuccessful</returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrSmime(ByVal smimeDataList As CSMimeSettingList) As Boolean

        'If not support, return success
        If Not isSupportAbbr() Then
            ' Deleting S/MIME needs both abbreviated-entry support and S/MIME-deletion support,
            ' and missing either one is treated as success.
            Return True
        End If

        If Not Me.isSupportDeleteSmime Then
            Return True
        End If

        ' A Nothing or empty list returns True before any status event, progress event or request.
        If smimeDataList Is Nothing Then
            Return True
        End If

        If smimeDataList.Count = 0 Then
            Return True
        End If

        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000

        Dim resultDeleteAbbrSmime As Boolean = False
        Dim resultRetry As Boolean = True

        Dim AbbrCount As Integer = 0
        Dim v As CSMimeSetting
        Dim strReport As String
        Dim strReportSet As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
        ' With 4 settings, the second status message ends in "2/4".
        strReport = "/" & smimeDataList.Count
        Try

            For ipg As Integer = 0 To smimeDataList.Count - 1 Step 1
                ' Send message
                RaiseEvent NowExcutingStatus(strReportSet + CStr(ipg + 1) + strReport)

                v = smimeDataList.Item(ipg)
                ' This method never changes m_ProgressValue, so every item raises the same
                ' progress value.
                RaiseProgressEvent(m_ProgressValue)
                ' Each S/MIME setting is addressed by its AddressType and AddressNo pair, not by a
                ' key number.
                Dim rqStr As String = String.Format("<AppReqDeleteSMime>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<LockKey>{1}</LockKey>" +
                                        "<AddressType>{2}</AddressType>" +
                                        "<AddressNo>{3}</AddressNo>" +
                                        "</AppReqDeleteSMime>", m_AuthKey, m_LockKey, v.AddressType, v.AddressNo)


                myLogger.XmlLog("DeleteAbbrSmime_In", MaskAuthKey(rqStr))


                ' Send Request
                Dim resStr As String = m_Req.Request("AppReqDeleteSMime", callMode, retryInterval, rqStr)
                myLogger.XmlLog("DeleteAbbrSmime_Out", resStr)
                m_Response = resStr

                'ACK/NACK handle
                If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                    AbbrCount = AbbrCount + 1
                    log("Delete_SMIME", True, v.AddressNo)
                Else
                    ' As in DeleteProgramKey, the first NACK returns False and leaves the
                    ' remaining settings unsent.
                    m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                    GetOpenApiError()
                    log("Delete_SMIME", False, v.AddressNo)
                    resultDeleteAbbrSmime = False
                    Return resultDeleteAbbrSmime
                End If

            Next
            ''''''''''''3.Complete
            resultDeleteAbbrSmime = True
            Return resultDeleteAbbrSmime

        Catch ex As Exception
            ' Exceptions return False here without a log entry, unlike DeleteProgramKey.
            resultDeleteAbbrSmime = False
            Return resultDeleteAbbrSmime
        Finally
            ' Finally runs after every Return above, including the early Return False on a NACK.
            v = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Delete In device
    ''' </summary>
    ''' <returns>true:successfully successful,false:unsuccessful= </returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrAll() As Boolean
        'If not support, return success
        If Not isSupportAbbr() Then
            ' Gated by isSupportAbbr only, the same check that DeleteAbbrSmime makes first.
            Return True
        End If
        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000
        Try
            '1.Request the data to the device and faild response
            Dim rqStr As String = String.Format("<AppReqDeleteAbbr>" +
                                 "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                 "</OperatorInfo>" +
                                 "<LockKey>{1}</LockKey>" +
                                 "<AllItem>true</AllItem>" +
                                 "</AppReqDeleteAbbr>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteAbbrAll_In", MaskAuthKey(rqStr))

            Dim resStr As String = m_Req.Request("AppReqDeleteAbbr", callMode, retryInterval, rqStr)
            myLogger.XmlLog("DeleteAbbrAll_Out", resStr)
            m_Response = resStr

            'ACK/NACK handle
            If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                log("DeleteAbbrAll", True)
            Else
                ' GetOpenApiError is called only after m_Fault is set from this reply, so it sees
                ' this request's fault.
                m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteAbbrAll", False)
                Return False
            End If
            ''''''''''''3.Complete
            Return True
        Catch ex As Exception
            ' An exception logs the same failure entry as a NACK, but m_Fault keeps whatever value
            ' it had before.
            log("DeleteAbbrAll", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete Group Abbr in device
    ''' </summary>
    ''' <returns>true:successful,false:unsuccessful= </returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupAbbrAll() As Boolean
        'If not support, return success
        If Not isSupportGroupAbbr() Then
            ' Gated by isSupportGroupAbbr, the same flag used by the group write methods below.
            Return True
        End If
        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000
        Try
            '1.Request the data to the device and faild response
            Dim rqStr As String = String.Format("<AppReqDeleteGroupAbbr>" +
                                 "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                 "</OperatorInfo>" +
                                 "<LockKey>{1}</LockKey>" +
                                 "<AllItem>true</AllItem>" +
                                 "</AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteGroupAbbrAll_In", MaskAuthKey(rqStr))

            Dim resStr As String = m_Req.Request("AppReqDeleteGroupAbbr", callMode, retryInterval, rqStr)
            myLogger.XmlLog("DeleteGroupAbbrAll_Out", resStr)
            m_Response = resStr

            'ACK/NACK handle
            If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                log("DeleteGroupAbbrAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteGroupAbbrAll", False)
                Return False
            End If
            ''''''''''''3.Complete
            Return True
        Catch ex As Exception
            log("DeleteGroupAbbrAll", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete programkey
    ''' </summary>
    ''' <returns> </returns>
    ''' <remarks></remarks>
    Public Function DeleteProgramKeyAll() As Boolean
        'If not support, return success
        If Not isSupportProgramKey() Then
            Return True
        End If
        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000
        Try
            '1.Request the data to the device and faild response
            Dim rqStr As String = String.Format("<AppReqDeleteProgramKey>" +
                                 "<RequestItem>ProgramKey</RequestItem>" +
                                 "<OperatorInfo>" +
                                 "<AuthKey>{0}</AuthKey>" +
                                 "</OperatorInfo>" +
                                 "<LockKey>{1}</LockKey>" +
                                 "<AllItem>true</AllItem>" +
                                 "</AppReqDeleteProgramKey>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteProgramKeyAll_In", MaskAuthKey(rqStr))

            Dim resStr As String = m_Req.Request("AppReqDeleteProgramKey", callMode, retryInterval, rqStr)
            myLogger.XmlLog("DeleteProgramKeyAll_Out", resStr)
            m_Response = resStr

            'ACK/NACK handle
            If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                log("DeleteProgramKeyAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteProgramKeyAll", False)
                ' Returns False after the fault is recorded; no retry is attempted here beyond
                ' whatever m_Req.Request does with retryInterval.
                Return False
            End If
            ''''''''''''3.Complete
            Return True
        Catch ex As Exception
            log("DeleteProgramKeyAll", False)
            Return False
        End Try
    End Function
#End Region

#Region "Write Group Abbr ucAbbr"
    ''' <summary>
    ''' Set GroupHourList to device
    ''' </summary>
    ''' <param name="grpList"></param>
    ''' <returns>true:successfully,false:unsuccessful</returns>
    ''' <remarks>Use OpenApi to get data</remarks>
    Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean

        'If not support, return success
        If Not isSupportGroupAbbr() Then
            ' Unsupported group abbreviations return True before grpList is touched, so a Nothing
            ' list is only reached when the feature is supported.
            Return True
        End If

        Dim ow As Boolean = False
        Dim auto As Boolean = True
        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000

        Dim grp As CGroupAbbr
        Dim strMsg As String = ""
        Dim abbrNumPart As Integer = 0

        Dim AbbrCount As Integer = 0

        Dim rqStr As String
        Dim resStr As String
        Try
            ' Only entries whose EditFlag is Appended are sent; every other entry is skipped
            ' without a log entry or status event.
            For iGrp As Integer = 0 To grpList.Count - 1 Step 1
                ''''''''''''2.Send Request
                grp = grpList(iGrp)
                ' Send Request
                If grp.EditFlag = CEnumDefine.EEditFlag.Appended Then
                    abbrNumPart = abbrNumPart + 1
                    strMsg = strMsg.Replace("<SendGroup />", "")
                    ' GetGroupAbbrMessage turns the group into the XML fragment placed after
                    ' LockKey as argument {4}.
                    strMsg = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)
                    ' Boolean.ToString gives "False"/"True", so ToLower yields the "false"/"true"
                    ' forms written into the XML. Auto is filled from ow ("false") and OverWrite
                    ' from auto ("true").
                    rqStr = String.Format("<AppReqSetGroupAbbr>" +
                                        "<OperatorInfo>" +
                                        "<AuthKey>{0}</AuthKey>" +
                                        "</OperatorInfo>" +
                                        "<CreateCondition>" +
                                        "<Auto>{1}</Auto>" +
                                        "<OverWrite>{2}</OverWrite>" +
                                        "</CreateCondition>" +
                                        "<LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, ow.ToString.ToLower(), auto.ToString.ToLower(), m_LockKey, strMsg)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", MaskAuthKey(rqStr))


                    ' Send Request
                    resStr = m_Req.Request("AppReqSetGroupAbbr", callMode, retryInterval, rqStr)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", resStr)
                    m_Response = resStr

                    'ACK/NACK handle
                    If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                        AbbrCount = AbbrCount + 1
                        log("RegistGroupAbbr", True, grp.Name)
                    Else
                        ' Fault extraction has its own empty Catch, so a reply that cannot be
                        ' parsed still reaches the log call below instead of the outer Catch.
                        Try
                            m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        ' If GetFault threw, m_Fault may still hold a fault from an earlier
                        ' request.
                        Dim errorDetail As String = String.Empty
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        ' A NACK is logged, but the loop goes on to the next entry and the method
                        ' still returns True; only an exception makes it return False.
                        log("RegistGroupAbbr", False, grp.Name)
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' grp is cleared on every exit path, including the Return False from the outer Catch.
            grp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Set GroupHourList to device
    ''' </summary>
    ''' <param name="grpList"></param>
    ''' <returns>true:successfully,false:unsuccessful</returns>
    ''' <remarks>Use OpenApi to get data</remarks>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection) As Boolean

        'If not support, return success
        If Not isSupportGroupAbbr() Then
            ' Same support gate as WriteGroupAbbrForUpdate.
            Return True
        End If

        Dim ow As Boolean = False
        Dim auto As Boolean = True
        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000

        Dim grp As CGroupAbbr
        Dim abbrNumPart As Integer = 0

        Dim AbbrCount As Integer = 0

        Dim rqStr As String
        Dim resStr As String

        Dim strMsg As String
        Dim strReport As String
        Dim strReportSet As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
        ' grpList must not be Nothing: Count is read here, before the Try, so a null list throws
        ' to the caller.
        strReport = "/" + CStr(grpList.Count())

        Try

            ' Unlike WriteGroupAbbrForUpdate, every entry is sent whatever its EditFlag, and a
            ' NACK stops the loop.
            For iGrp As Integer = 0 To grpList.Count - 1 Step 1
                ''''''''''''2.Send Request
                ' Send message
                RaiseEvent NowExcutingStatus(strReportSet + CStr(iGrp + 1) + strReport)

                grp = grpList(iGrp)
                ' Send Request
                abbrNumPart = abbrNumPart + 1
                strMsg = CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)
                ' Same CreateCondition values as WriteGroupAbbrForUpdate: Auto "false" and
                ' OverWrite "true".
                rqStr = String.Format("<AppReqSetGroupAbbr>" +
                                    "<OperatorInfo>" +
                                    "<AuthKey>{0}</AuthKey>" +
                                    "</OperatorInfo>" +
                                    "<CreateCondition>" +
                                    "<Auto>{1}</Auto>" +
                                    "<OverWrite>{2}</OverWrite>" +
                                    "</CreateCondition>" +
                                    "<LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, ow.ToString.ToLower(), auto.ToString.ToLower(), m_LockKey, strMsg)

                myLogger.XmlLog("RegistGroupAbbr_In", MaskAuthKey(rqStr))

                ' Send Request
                resStr = m_Req.Request("AppReqSetGroupAbbr", callMode, retryInterval, rqStr)
                myLogger.XmlLog("RegistGroupAbbr_Out", resStr)
                m_Response = resStr

                'ACK/NACK handle
                If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                    AbbrCount = AbbrCount + 1
                    log("RegistGroupAbbr", True, grp.Name)
                Else
                    ' Swallowing errors here keeps the log call and Return False below reachable
                    ' when the fault cannot be read.
                    Try
                        m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim errorDetail As String = String.Empty
                    If Not m_Fault Is Nothing Then
                        errorDetail = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistGroupAbbr", False, grp.Name)
                    ' The first rejected group ends the run; groups before it were already
                    ' accepted and groups after it are not sent.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            grp = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Send request to set Group Abbr information by using Package Data
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteGroupAbbrByPackage() As Boolean

        'If not support, return success
        If Not Me.isSupportGroupAbbr Then
            Return True
        End If

        Dim callMode As Integer = 0
        Dim retryInterval As Integer = 1000
        Dim setPackageData As New CAppReqSetPackageData
        Dim isSuccess As Boolean = True
        ' The attachment path comes from getAttachFileName with its own prefix, and Finally
        ' deletes the file whatever the outcome.
        Dim filename As String = Me.getAttachFileName("tmppkgg0")
        Dim resStr As String
        ' htFail is filled by MakeGroupAbbrPackageData; htSet wraps it under the "SetGroupAbbrMsg"
        ' key for storage by file ID.
        Dim htFail As Hashtable = New Hashtable
        Dim htSet As Hashtable = New Hashtable

        Dim groupNumPart As Integer = 0
        Dim abbrNumPart As Integer = 0

        ''''''''''''1.Make set reg data by package file
        Try
            setPackageData.OperatorInfo.AuthKey = Me.m_AuthKey
            setPackageData.LockKey = Me.m_LockKey
            setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            ' ReportInfo carries this client's address and current callback port, with reporting
            ' switched On.
            setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            setPackageData.ReportInfo.Address = Me.m_MyAddress
            setPackageData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            ' StartFlag is Off here, while WriteStartByPackage sends On with FILEID_LAST and an
            ' empty group collection.
            setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' The shared counter is raised before use, so every package request carries a new ID:
            ' if m_FileID is 5, this request sends 6.
            Me.m_FileID += 1
            setPackageData.FileID = Me.m_FileID

            ' The XML is serialized before the CSV is built, so the request text does not depend
            ' on the file contents.
            Dim rqStr As String = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

            ' The CSV is built from the target device's GroupAbbrCollection into the temporary
            ' file, and htFail is filled along the way.
            Call CMessageUtility.MakeGroupAbbrPackageData(Me.m_OapVersion.Major.ToString, Me.m_OapVersion.Minor.ToString, Me.m_ProductName, filename, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, htFail)

            ' If htFail is Nothing or empty, the method returns True without sending anything or
            ' storing the file ID. m_FileID has already been raised, and Finally still deletes the
            ' file.
            If htFail Is Nothing OrElse htFail.Count = 0 Then
                Return True
            End If

            Me.myLogger.XmlLog("WriteGroupAbbrByPackage_In", MaskAuthKey(rqStr))
            ' Send Request
            resStr = Me.m_Req.Request("AppReqSetPackageData", callMode, retryInterval, rqStr, filename, isSuccess)
            Me.myLogger.XmlLog("WriteGroupAbbrByPackage_Out", resStr)
            m_Response = resStr

            Me.myLogger.log(filename, "WriteGroupAbbrByPackage_AttachmentFile", "")
            ' htSet is stored under the current file ID before the ACK is checked, so the entry
            ' exists even when the request is rejected.
            htSet.Add("SetGroupAbbrMsg", htFail)
            Me.m_HashTableFileID(Me.m_FileID) = htSet

            'ACK/NACK handle
            If CMessageUtility.IsAck(resStr, Me.m_MessageNamespace) Then
                Me.log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                Me.m_Fault = CMessageUtility.GetFault(resStr, Me.m_MessageNamespace)
                Me.GetOpenApiError()
                Me.log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Exceptions return False without logging, and m_Fault is left as it was.
            Return False
        Finally
            ' The temporary file is removed on every path, after its name has been logged on
            ' success paths.
            If File.Exists(filename) Then
                File.Delete(filename)
            End If
        End Try


    End Function

    ''' <summary>
    ''' Sends a start data sending command (Group Abbr)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteStartByPackage() As Boolean
        ' No support check: this request is sent whenever the method is called.
        Dim setPackageData As New CAppReqSetPackageData
        Dim isSuccess As Boolean = True
        Dim callMode As Integer = 0
        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000
        Dim AbbrCount As Integer = 0
        Dim resStr As String
        ' The attachment uses a different prefix from WriteGroupAbbrByPackage, so the two methods
        ' do not share a temporary file name.
        Dim filename As String = getAttachFileName("tmppkgs0")
        Dim strReportSet As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
        Dim htFail As Hashtable = Nothing
        ''''''''''''1.Make start req data
        Try
            setPackageData.OperatorInfo.AuthKey = m_AuthKey
            setPackageData.LockKey = m_LockKey
            setPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            setPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            setPackageData.ReportInfo.Address = m_MyAddress
            setPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
            setPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
            setPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            setPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
            ' FILEID_LAST is used instead of a new m_FileID value, so the shared counter and
            ' m_HashTableFileID are left untouched.
            setPackageData.FileID = FILEID_LAST
            Dim rqStr As String = CXmlSerializeUtility.GetSerializedXml(setPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' An empty CGroupAbbrCollection is packaged, so the attachment holds no group entries;
            ' htFail starts as Nothing and is never read afterwards.
            Call CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, filename, New CGroupAbbrCollection, htFail)

            ' A single status message is raised, with no "n/total" counter, because only one
            ' request is sent.
            RaiseEvent NowExcutingStatus(strReportSet)

            myLogger.XmlLog("WriteStartByPackage_In", MaskAuthKey(rqStr))

            ' Send Request
            resStr = m_Req.Request("AppReqSetPackageData", callMode, retryInterval, rqStr, filename, isSuccess)
            myLogger.XmlLog("WriteStartByPackage_Out", resStr)
            m_Response = resStr

            myLogger.log(filename, "WriteStartByPackage_AttachmentFile", "")
            'ACK/NACK handle
            If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                log("SetPackageDataStartWrite", True)
            Else
                m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageDataStartWrite", False)
                ' A NACK returns False after the fault is recorded; the Finally block still
                ' deletes the attachment.
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs after both the success and the failure returns, so no temporary start file is
            ' left behind.
            If File.Exists(filename) Then
                File.Delete(filename)
            End If
        End Try
    End Function

#End Region

#Region "WS88 ProgramKey"
    ''' <summary>
    ''' Set programkey to device
    ''' </summary>
    ''' <param name="pgList"></param>
    ''' <returns>true:successfully,false:unsuccessful</returns>
    ''' <remarks>Use OpenApi to get data</remarks>
    Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection) As Boolean
        'If not support, return success
        If Not isSupportProgramKey() Then
            ' Unsupported program keys return True before pgList is read.
            Return True
        End If

        Dim ow As Boolean = False
        Dim auto As Boolean = True
        Dim callMode As Integer = 0
        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000

        Dim pg As CProgramKey
        Dim groupNumPart As Integer = 0
        Dim abbrNumPart As Integer = 0
        Dim resultSet As Boolean = False
        Dim resultRetry As Boolean = True

        Dim AbbrCount As Integer = 0

        Dim rqStr As String
        Dim resStr As String

        Dim strMsg As String = ""
        Dim strReport As String
        Dim strReportSet As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
        ' pgList must not be Nothing: its Count is read before the Try, so a null list throws to
        ' the caller.
        strReport = "/" + CStr(pgList.Count())

        Try

            For iGrp As Integer = 0 To pgList.Count - 1 Step 1
                ''''''''''''2.Send Request
                ' Send message
                RaiseEvent NowExcutingStatus(strReportSet + CStr(iGrp + 1) + strReport)

                pg = pgList.Item(iGrp)
                ' Send Request
                abbrNumPart = abbrNumPart + 1
                ' GetProgramKeyMessage produces the key's XML fragment, inserted after LockKey as
                ' argument {4}.
                strMsg = CMessageUtility.GetProgramKeyMessage(pg, Me.m_MessageNamespace)
                ' RequestItem ProgramKey comes first, followed by the same CreateCondition values
                ' as the group writes: Auto "false" and OverWrite "true".
                rqStr = String.Format("<AppReqSetProgramKey>" +
                                    "<RequestItem>ProgramKey</RequestItem>" +
                                    "<OperatorInfo>" +
                                    "<AuthKey>{0}</AuthKey>" +
                                    "</OperatorInfo>" +
                                    "<CreateCondition>" +
                                    "<Auto>{1}</Auto>" +
                                    "<OverWrite>{2}</OverWrite>" +
                                    "</CreateCondition>" +
                                    "<LockKey>{3}</LockKey>{4}" +
                                    "</AppReqSetProgramKey>", m_AuthKey, ow.ToString.ToLower(), auto.ToString.ToLower(), m_LockKey, strMsg)
                myLogger.XmlLog("RegistProgramKey_In", MaskAuthKey(rqStr))

                ' Send Request
                resStr = m_Req.Request("AppReqSetProgramKey", callMode, retryInterval, rqStr)
                myLogger.XmlLog("RegistProgramKey_Out", resStr)
                m_Response = resStr

                'ACK/NACK handle
                If CMessageUtility.IsAck(resStr, m_MessageNamespace) Then
                    AbbrCount = AbbrCount + 1
                    log("RegistProgramKey", True, pg.Name)
                Else
                    ' Fault extraction may fail without ending the method; the failure is still
                    ' logged with the key name and False is returned.
                    Try
                        m_Fault = CMessageUtility.GetFault(resStr, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                    End Try

                    Dim errorDetail As String = String.Empty
                    If Not m_Fault Is Nothing Then
                        errorDetail = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistProgramKey", False, pg.Name)
                    ' The first rejected key stops the loop, so later keys in the list are not
                    ' written.
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' Unlike the group registration methods, an exception here is logged, with "Exception"
            ' in place of the key name.
            log("RegistProgramKey", False, "Exception")
            Return False
        Finally
            pg = Nothing
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Hide the operator auth key in a request before it is logged
    ''' </summary>
    ''' <param name="xml">request message</param>
    ''' <returns>request message without the auth key value</returns>
    ''' <remarks></remarks>
    Private Function MaskAuthKey(ByVal xml As String) As String
        ' Nothing and "" are returned unchanged, which also keeps Nothing away from Regex.Replace,
        ' since that method throws on a null input.
        If String.IsNullOrEmpty(xml) Then
            Return xml
        End If
        ' The optional "\w+:" allows a namespace prefix, and [^<]* matches the whole value, so
        ' "<ns:AuthKey>abc</ns:AuthKey>" becomes "<ns:AuthKey>********</ns:AuthKey>". Every
        ' AuthKey element in the text is replaced.
        Return Regex.Replace(xml, "(<(?:\w+:)?AuthKey>)[^<]*(</(?:\w+:)?AuthKey>)", "$1********$2")
    End Function

End Class
End Namespace

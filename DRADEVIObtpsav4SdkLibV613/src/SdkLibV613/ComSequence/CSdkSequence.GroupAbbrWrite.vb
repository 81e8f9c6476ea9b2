' Sends address-book write and delete requests to a device through m_Req and reports each outcome.
' Request XML is built either by string formatting or by serializing a CAppReqSetPackageData.
' Every request follows the same path: it is logged with the auth key masked, sent, and its
' response is logged and kept in m_Response. An ack counts as success; any other response stores
' the fault in m_Fault and calls GetOpenApiError. When bActiveJobChk is set, requests carry
' ActiveJobCheck instead of the lock key. Package writes go through a temporary CSV attachment
' that is deleted afterwards, and a separate start request with StartFlag On follows them.
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV613
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Common
Imports DRADEVIO.bt.psa.v4.DataObjectV613.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.SdkLibV613.Logger

Namespace SdkLibV613.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member"
    ''' <summary>
    ''' Call Back for OpenAPI.
    ''' </summary>
    ''' <remarks></remarks>

    'v1.0.6

    'v3.3.1

    'v3.1.1


    'v3.2.2

    'v3.3.2 ProgressRate

#End Region

#Region "Now Executing"
#End Region

    ''' <summary>
    ''' Replaces every occurrence of m_AuthKey in xml with four asterisks, so a request such as
    ''' "&lt;AuthKey&gt;k1&lt;/AuthKey&gt;" with key "k1" is logged as
    ''' "&lt;AuthKey&gt;****&lt;/AuthKey&gt;". When either string is null or empty, xml is returned
    ''' unchanged. This also keeps String.Replace from receiving an empty search value, which would
    ''' throw ArgumentException. Only request XML passes through here; responses are logged as
    ''' received.
    ''' </summary>
    Private Function HideAuthKeyInLog(ByVal xml As String) As String
        If String.IsNullOrEmpty(xml) OrElse String.IsNullOrEmpty(m_AuthKey) Then
            Return xml
        End If
        Return xml.Replace(m_AuthKey, "****")
    End Function

    ''' <summary>
    ''' Delete S/MIME settings of abbreviated addresses.
    ''' </summary>
    Public Function DeleteAbbrSmime(ByVal smimeDataList As List(Of CSMimeSetting), ByRef bActiveJobChk As Boolean) As Boolean
        ' An unsupported device, or one that cannot delete S/MIME settings, returns True with no
        ' request sent, so callers treat it as nothing to do.
        If Not isSupportAbbr() Then
            Return True
        End If
        If Not isSupportDeleteSmime() Then
            Return True
        End If
        ' A list that is Nothing or empty also returns True without contacting the device.
        If smimeDataList Is Nothing Then
            Return True
        End If
        If smimeDataList.Count = 0 Then
            Return True
        End If

        Dim bAuto, bOverWrite As Boolean
        Dim retryCount As Integer = 0
        Dim successCount As Integer
        Dim retryInterval As Integer = 1000
        bAuto = False
        bOverWrite = True
        successCount = 0
        Dim smimeData As CSMimeSetting
        Dim countText As String
        Dim statusMsg As String = CResourceUtility.GetResourceMessage("DeleteSMimeMsg")
        ' countText holds the total as "/N" and is appended to the 1-based index. For 3 entries
        ' the status reads statusMsg followed by "1/3", then "2/3", then "3/3".
        countText = "/" & CStr(smimeDataList.Count)

        Try
            Dim reqXml, resXml As String
            For idx As Integer = 0 To smimeDataList.Count - 1
                RaiseEvent NowExcutingStatus(statusMsg & CStr(idx + 1) & countText)
                smimeData = smimeDataList(idx)
                ' Passes the current m_ProgressValue, which this method itself never changes, once
                ' per entry.
                RaiseProgressEvent(m_ProgressValue)

                ' bActiveJobChk is only read here, although it is passed ByRef. True sends an
                ' ActiveJobCheck element set to true; False sends the held m_LockKey in its place.
                If bActiveJobChk Then
                    reqXml = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><ActiveJobCheck>{1}</ActiveJobCheck><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, "true", smimeData.AddressType, smimeData.AddressNo)
                Else
                    reqXml = String.Format("<AppReqDeleteSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AddressType>{2}</AddressType><AddressNo>{3}</AddressNo></AppReqDeleteSMime>", m_AuthKey, m_LockKey, smimeData.AddressType, smimeData.AddressNo)
                End If

                ' The request is logged masked; the response on the next lines is logged as
                ' returned.
                myLogger.XmlLog("DeleteAbbrSmime_In", HideAuthKeyInLog(reqXml))
                resXml = m_Req.Request("AppReqDeleteSMime", retryCount, retryInterval, reqXml)
                myLogger.XmlLog("DeleteAbbrSmime_Out", resXml)
                ' m_Response keeps only the latest response, so after the loop it reflects the
                ' last entry processed.
                m_Response = resXml

                ' The first non-ack ends the method with False after storing the fault. Entries
                ' after it are never sent, while those before it stay deleted.
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    successCount += 1
                    log("Delete_SMIME", True, smimeData.AddressNo)
                Else
                    m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                    GetOpenApiError()
                    log("Delete_SMIME", False, smimeData.AddressNo)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            smimeData = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Delete all abbreviated addresses.
    ''' </summary>
    Public Function DeleteAbbrAll() As Boolean
        ' Deletes all abbreviated addresses in one request using AllItem true. It always sends
        ' m_LockKey and has no active-job-check form.
        If Not isSupportAbbr() Then
            Return True
        End If

        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000

        Try
            Dim reqXml As String = String.Format("<AppReqDeleteAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteAbbr>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteAbbrAll_In", HideAuthKeyInLog(reqXml))
            Dim resXml As String = m_Req.Request("AppReqDeleteAbbr", retryCount, retryInterval, reqXml)
            myLogger.XmlLog("DeleteAbbrAll_Out", resXml)
            m_Response = resXml

            ' An ack logs success; any other response stores the fault and reports failure.
            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                log("DeleteAbbrAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteAbbrAll", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            ' Unlike the per-entry methods, the exception path here logs a failure before
            ' returning False.
            log("DeleteAbbrAll", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete all group addresses.
    ''' </summary>
    Public Function DeleteGroupAbbrAll() As Boolean
        ' Same single-request pattern as DeleteAbbrAll, applied to group addresses and gated on
        ' group support.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000

        Try
            Dim reqXml As String = String.Format("<AppReqDeleteGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteGroupAbbr>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteGroupAbbrAll_In", HideAuthKeyInLog(reqXml))
            Dim resXml As String = m_Req.Request("AppReqDeleteGroupAbbr", retryCount, retryInterval, reqXml)
            myLogger.XmlLog("DeleteGroupAbbrAll_Out", resXml)
            m_Response = resXml

            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                log("DeleteGroupAbbrAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteGroupAbbrAll", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("DeleteGroupAbbrAll", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Delete all program keys.
    ''' </summary>
    Public Function DeleteProgramKeyAll() As Boolean
        ' Same single-request pattern, gated on program-key support.
        If Not isSupportProgramKey() Then
            Return True
        End If

        Dim retryCount As Integer = 0
        Dim retryInterval As Integer = 1000

        Try
            ' Unlike the address deletes, this request also names ProgramKey in a RequestItem
            ' element.
            Dim reqXml As String = String.Format("<AppReqDeleteProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><AllItem>true</AllItem></AppReqDeleteProgramKey>", m_AuthKey, m_LockKey)
            myLogger.XmlLog("DeleteProgramKeyAll_In", HideAuthKeyInLog(reqXml))
            Dim resXml As String = m_Req.Request("AppReqDeleteProgramKey", retryCount, retryInterval, reqXml)
            myLogger.XmlLog("DeleteProgramKeyAll_Out", resXml)
            m_Response = resXml

            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                log("DeleteProgramKeyAll", True)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                log("DeleteProgramKeyAll", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("DeleteProgramKeyAll", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Write edited group addresses (overwrite).
    ''' </summary>
    Public Function WriteGroupAbbrForUpdate(ByVal grpList As CGroupAbbrCollection) As Boolean
        ' Only groups whose EditFlag is Modified are sent; other entries are skipped without a
        ' request. The request carries neither a lock key nor ActiveJobCheck.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim bAuto, bOverWrite As Boolean
        Dim retryCount As Integer = 0
        Dim successCount, targetCount As Integer
        Dim retryInterval As Integer = 1000
        bAuto = False
        bOverWrite = True
        Dim grpAbbr As CGroupAbbr
        Dim groupMsg As String = ""
        successCount = 0
        targetCount = 0
        Dim reqXml, resXml As String

        Try
            Dim errDetail As String
            ' A failed group is logged and the loop moves on to the next one. The method therefore
            ' returns True even when some writes were rejected; False comes only from an
            ' exception.
            For idx As Integer = 0 To grpList.Count - 1
                grpAbbr = grpList(idx)
                If grpAbbr.EditFlag = CEnumDefine.EEditFlag.Modified Then
                    targetCount += 1
                    groupMsg = groupMsg.Replace("<SendGroup />", "")
                    ' CMessageUtility builds the group element, which is inserted after
                    ' CreateCondition. The Auto false and OverWrite true flags are sent as
                    ' lowercase "false" and "true".
                    groupMsg = CMessageUtility.GetGroupAbbrMessage(grpAbbr, m_MessageNamespace)
                    reqXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition>{3}</AppReqSetGroupAbbr>", m_AuthKey, bAuto.ToString().ToLower(), bOverWrite.ToString().ToLower(), groupMsg)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", HideAuthKeyInLog(reqXml))
                    resXml = m_Req.Request("AppReqSetGroupAbbr", retryCount, retryInterval, reqXml)
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", resXml)
                    m_Response = resXml

                    If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                        successCount += 1
                        log("RegistGroupAbbr", True, grpAbbr.Name)
                    Else
                        ' Any exception while parsing the fault is swallowed so the remaining
                        ' groups are still attempted. In that case m_Fault may still hold an
                        ' earlier fault.
                        Try
                            m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                            GetOpenApiError()
                        Catch exFault As Exception
                        End Try
                        errDetail = ""
                        If m_Fault IsNot Nothing Then
                            errDetail = m_Fault.detail.Result.ErrorDetails
                        End If
                        log("RegistGroupAbbr", False, grpAbbr.Name)
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            grpAbbr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Register group addresses one by one.
    ''' </summary>
    Public Function RegistGroupAbbr(ByVal grpList As CGroupAbbrCollection, ByRef bActiveJobChk As Boolean) As Boolean
        ' Sends every group in grpList regardless of EditFlag, one request each, and stops at the
        ' first rejection.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim bAuto, bOverWrite As Boolean
        Dim retryCount As Integer = 0
        Dim successCount, targetCount As Integer
        Dim retryInterval As Integer = 1000
        bAuto = False
        bOverWrite = True
        successCount = 0
        targetCount = 0
        Dim grpAbbr As CGroupAbbr
        Dim countText, groupMsg As String
        Dim statusMsg As String = CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
        ' grpList must not be Nothing: its Count is read here, before the Try, so a Nothing list
        ' raises to the caller.
        countText = "/" & CStr(grpList.Count)

        Try
            Dim reqXml, resXml As String
            Dim errDetail As String
            For idx As Integer = 0 To grpList.Count - 1
                RaiseEvent NowExcutingStatus(statusMsg & CStr(idx + 1) & countText)
                grpAbbr = grpList(idx)
                targetCount += 1
                groupMsg = CMessageUtility.GetGroupAbbrMessage(grpAbbr, m_MessageNamespace)

                ' bActiveJobChk chooses between an ActiveJobCheck element and m_LockKey, both
                ' placed between CreateCondition and the group element.
                If bActiveJobChk Then
                    reqXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}</AppReqSetGroupAbbr>", m_AuthKey, bAuto.ToString().ToLower(), bOverWrite.ToString().ToLower(), "true", groupMsg)
                Else
                    reqXml = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, bAuto.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, groupMsg)
                End If

                myLogger.XmlLog("RegistGroupAbbr_In", HideAuthKeyInLog(reqXml))
                resXml = m_Req.Request("AppReqSetGroupAbbr", retryCount, retryInterval, reqXml)
                myLogger.XmlLog("RegistGroupAbbr_Out", resXml)
                m_Response = resXml

                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    successCount += 1
                    log("RegistGroupAbbr", True, grpAbbr.Name)
                Else
                    ' Fault parsing is shielded so that the failure is still logged and False is
                    ' still returned even if parsing throws.
                    Try
                        m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                        GetOpenApiError()
                    Catch exFault As Exception
                    End Try
                    errDetail = ""
                    If m_Fault IsNot Nothing Then
                        errDetail = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistGroupAbbr", False, grpAbbr.Name)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        Finally
            grpAbbr = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Write group addresses by package data.
    ''' </summary>
    Public Function WriteGroupAbbrByPackage(ByVal bActiveJobChk As Boolean) As Boolean
        ' Uploads all groups of the target device as one CSV attachment in an AppReqSetPackageData
        ' request with StartFlag Off. It returns True without sending when the device lacks group
        ' support or the package comes out empty.
        If Not isSupportGroupAbbr() Then
            Return True
        End If

        Dim pkgData As CAppReqSetPackageData
        Dim bAttach As Boolean
        Dim hashPkg, hashUseCase As Hashtable
        Dim retryCount As Integer = 0
        Dim successCount, targetCount As Integer
        Dim retryInterval As Integer = 1000
        successCount = 0
        targetCount = 0
        bAttach = True
        pkgData = New CAppReqSetPackageData()
        ' The attachment path comes from getAttachFileName with this prefix. The Finally block
        ' deletes the file on every exit path.
        Dim attachFile As String = getAttachFileName("tmppkgg0")
        hashPkg = New Hashtable()
        hashUseCase = New Hashtable()
        Dim reqXml, resXml As String

        Try
            pkgData.OperatorInfo.AuthKey = m_AuthKey
            ' With the active-job check the lock key is cleared; otherwise m_LockKey is sent and
            ' ActiveJobCheck is false.
            If bActiveJobChk Then
                pkgData.LockKey = Nothing
                pkgData.ActiveJobCheck = True
            Else
                pkgData.LockKey = m_LockKey
                pkgData.ActiveJobCheck = False
            End If
            pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            ' The report target is set to this host's m_MyAddress and m_CurrentCallbackPort.
            pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            pkgData.ReportInfo.Address = m_MyAddress
            pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
            pkgData.Operation = CAppReqSetPackageData.OperationEnum.Add
            pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            ' StartFlag Off sends data only. The separate WriteStartByPackage request carries
            ' StartFlag On with FILEID_LAST.
            pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is a shared counter advanced once per package, so a value of 4 makes this
            ' package 5. It advances before the empty check below, so an empty package still
            ' consumes an ID.
            m_FileID += 1
            pkgData.FileID = m_FileID

            ' The request XML is serialized before the attachment exists. Its content depends only
            ' on the fields set above.
            reqXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' m_OapVersion is cast to the SDK Version type, whose Major and Minor are passed as
            ' strings. The target device's GroupAbbrCollection is then written to attachFile, and
            ' hashPkg is filled.
            CMessageUtility.MakeGroupAbbrPackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, m_targetDevice.DeviceData.Address.GroupAbbrCollection, hashPkg)
            ' No entries means no request; the Finally block still removes any file written.
            If hashPkg Is Nothing OrElse hashPkg.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("WriteGroupAbbrByPackage_In", HideAuthKeyInLog(reqXml))
            resXml = m_Req.Request("AppReqSetPackageData", retryCount, retryInterval, reqXml, attachFile, bAttach)
            myLogger.XmlLog("WriteGroupAbbrByPackage_Out", resXml)
            m_Response = resXml
            myLogger.log(attachFile, "WriteGroupAbbrByPackage_AttachmentFile", "")

            ' The hash is stored in m_HashTableFileID under the new file ID and the
            ' "SetGroupAbbrMsg" key. This happens before the ack check, so it is recorded even
            ' when the device rejects the package.
            hashUseCase.Add("SetGroupAbbrMsg", hashPkg)
            m_HashTableFileID(m_FileID) = hashUseCase

            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                log("SetPackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Deletion runs after success, failure, early return and exception alike, so no
            ' temporary package file remains.
            If File.Exists(attachFile) Then
                File.Delete(attachFile)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Send the start request of package writing.
    ''' </summary>
    Public Function WriteStartByPackage(ByVal bActiveJobChk As Boolean) As Boolean
        ' Sends the package start request. Unlike the other methods, it performs no capability
        ' check before sending.
        Dim pkgData As CAppReqSetPackageData
        Dim bAttach As Boolean
        Dim hashPkg As Hashtable
        Dim retryCount As Integer = 0
        Dim successCount, targetCount As Integer
        Dim retryInterval As Integer = 1000
        successCount = 0
        targetCount = 0
        bAttach = True
        pkgData = New CAppReqSetPackageData()
        Dim attachFile As String = getAttachFileName("tmppkgs0")
        Dim statusMsg As String = CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")
        hashPkg = Nothing
        Dim reqXml, resXml As String

        Try
            pkgData.OperatorInfo.AuthKey = m_AuthKey
            If bActiveJobChk Then
                pkgData.LockKey = Nothing
                pkgData.ActiveJobCheck = True
            Else
                pkgData.LockKey = m_LockKey
                pkgData.ActiveJobCheck = False
            End If
            pkgData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            pkgData.ReportInfo.Enable = CReportInfo.EnableEnum.On
            pkgData.ReportInfo.Address = m_MyAddress
            pkgData.ReportInfo.PortNo = m_CurrentCallbackPort
            pkgData.Operation = CAppReqSetPackageData.OperationEnum.Add
            pkgData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            pkgData.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
            ' Uses the fixed FILEID_LAST rather than advancing m_FileID, so the shared counter is
            ' untouched.
            pkgData.FileID = FILEID_LAST

            reqXml = CXmlSerializeUtility.GetSerializedXml(pkgData, GetType(CAppReqSetPackageData), m_MessageNamespace)
            ' An empty CGroupAbbrCollection is passed, so the attachment holds no group entries.
            ' The hashPkg it fills is not used afterwards.
            CMessageUtility.MakeGroupAbbrPackageData(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString(), DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString(), m_ProductName, attachFile, New CGroupAbbrCollection(), hashPkg)

            ' The status is raised once, just before sending, since there is only one request.
            RaiseEvent NowExcutingStatus(statusMsg)

            myLogger.XmlLog("WriteStartByPackage_In", HideAuthKeyInLog(reqXml))
            resXml = m_Req.Request("AppReqSetPackageData", retryCount, retryInterval, reqXml, attachFile, bAttach)
            myLogger.XmlLog("WriteStartByPackage_Out", resXml)
            m_Response = resXml
            myLogger.log(attachFile, "WriteStartByPackage_AttachmentFile", "")

            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                log("SetPackageDataStartWrite", True)
            Else
                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                GetOpenApiError()
                log("SetPackageDataStartWrite", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            If File.Exists(attachFile) Then
                File.Delete(attachFile)
            End If
        End Try
    End Function

    ''' <summary>
    ''' Register program keys one by one.
    ''' </summary>
    Public Function RegistProgramKey(ByVal pgList As CProgramKeyCollection, ByRef bActiveJobChk As Boolean) As Boolean
        If Not isSupportProgramKey() Then
            Return True
        End If

        Dim bAuto, bOverWrite As Boolean
        ' Evaluated once before the loop and passed to each program-key message build.
        Dim bIsMact As Boolean = isMactAddress()
        Dim retryCount As Integer = 0
        Dim successCount, targetCount As Integer
        Dim retryInterval As Integer = 1000
        bAuto = False
        bOverWrite = True
        successCount = 0
        targetCount = 0
        Dim programKey As CProgramKey
        Dim countText, programKeyMsg As String
        Dim statusMsg As String = CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
        ' pgList must not be Nothing, because Count is read here before the Try.
        countText = "/" & CStr(pgList.Count)

        Try
            Dim reqXml, resXml As String
            Dim errDetail As String
            For idx As Integer = 0 To pgList.Count - 1
                RaiseEvent NowExcutingStatus(statusMsg & CStr(idx + 1) & countText)
                programKey = pgList.Item(idx)
                targetCount += 1
                ' Each key is sent in its own request, with RequestItem ProgramKey and the same
                ' Auto and OverWrite flags as the group writes.
                programKeyMsg = CMessageUtility.GetProgramKeyMessage(programKey, m_MessageNamespace, bIsMact)

                If bActiveJobChk Then
                    reqXml = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><ActiveJobCheck>{3}</ActiveJobCheck>{4}</AppReqSetProgramKey>", m_AuthKey, bAuto.ToString().ToLower(), bOverWrite.ToString().ToLower(), "true", programKeyMsg)
                Else
                    reqXml = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, bAuto.ToString().ToLower(), bOverWrite.ToString().ToLower(), m_LockKey, programKeyMsg)
                End If

                myLogger.XmlLog("RegistProgramKey_In", HideAuthKeyInLog(reqXml))
                resXml = m_Req.Request("AppReqSetProgramKey", retryCount, retryInterval, reqXml)
                myLogger.XmlLog("RegistProgramKey_Out", resXml)
                m_Response = resXml

                ' An ack counts as success; the first rejection logs the key name and returns
                ' False, leaving later keys unsent.
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    successCount += 1
                    log("RegistProgramKey", True, programKey.Name)
                Else
                    Try
                        m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                        GetOpenApiError()
                    Catch exFault As Exception
                    End Try
                    errDetail = ""
                    If m_Fault IsNot Nothing Then
                        errDetail = m_Fault.detail.Result.ErrorDetails
                    End If
                    log("RegistProgramKey", False, programKey.Name)
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            ' The exception path logs a failure with the literal "Exception" in place of a key
            ' name.
            log("RegistProgramKey", False, "Exception")
            Return False
        Finally
            programKey = Nothing
        End Try
    End Function

End Class
End Namespace

' Reads address-book data from the target device over OpenAPI request and response XML and reports
' which device features are available. Each Get method builds a request, logs it, sends it through
' m_Req.Request and stores the raw reply in m_Response. On an acknowledgement it parses the reply
' into m_targetDevice.DeviceDataB02; otherwise it stores the fault in m_Fault and calls
' GetOpenApiError. The isSupport checks read state that these calls fill, so GetAbbrConfiguration
' must run before GetAbbr, and GetAbbrSmime and GetAbbrPhoto walk the collection GetAbbr builds.
' Attachments pass through temporary files in m_DataFolder, deleted after each entry.
Option Strict On
Imports System.IO
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataConvertV422
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataCommon

Namespace SdkLibV422.ComSequence
    Partial Public MustInherit Class CSdkSequence
#Region "[Members]"
        '
        ' Device object
        '
        '
        ' Request object
        '
        '
        ' Response message
        '
        '
        '  user's authentication key
        '
        '
        ' target device's OpenAPI version
        '
        '
        ' message namespace for target device's OpenAPI version
        '
        '
        ' ‚±‚ÌƒIƒyƒŒ[ƒVƒ‡ƒ“‚ÅŽÀs‚³‚ê‚½é‡‚É”­¶‚µ‚½ƒGƒ‰[æ‘±‚«
        '
        '
        '  Data folder
        '
        Protected m_DataFolder As String

        '
        'Support AppRequest Api List
        '
        '
        '  Random sequence container to avoid file delete unexpectedly
        '
        Protected m_rnd As Random

#End Region

        ''' <summary>
        ''' Sends a request with no auth key and, on an acknowledgement, copies the device's
        ''' authentication capability into DeviceDataB02.Authentication.AuthCapability. Returns
        ''' False on a fault, on a failed parse or on any exception; an exception sets neither
        ''' m_Fault nor the error details.
        ''' </summary>
        Public Function GetAuthCapability() As Boolean
            Dim retry, interval As Integer
            Dim reqXml As String = "<AppReqGetAuthCapability />"
            retry = 0
            interval = 0
            Dim resXml As String
            Try
                myLogger.XmlLog("GetAuthCapability_In", reqXml)
                resXml = m_Req.Request("AppReqGetAuthCapability", retry, interval, reqXml)
                myLogger.XmlLog("GetAuthCapability_Out", resXml)
                ' m_Response is stored before the acknowledgement check, so callers can still read
                ' the raw reply when the device answers with a fault.
                m_Response = resXml
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    If Not CMessageUtility.SetAuthCapability(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Authentication.AuthCapability) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                    ' Called only after m_Fault has been set, so it works from this request's
                    ' fault.
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' On an acknowledgement, SetAddressConfiguration fills the Address object it is given.
        ''' isSupportAbbr and GetAbbr read AbbrConfiguration from that same object, so this must
        ''' succeed before GetAbbr can size its collection.
        ''' </summary>
        Public Function GetAbbrConfiguration() As Boolean
            Dim retry, interval As Integer
            Dim reqXml As String = String.Format("<AppReqGetAbbrConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetAbbrConfiguration>", m_AuthKey)
            retry = 0
            interval = 0
            Dim resXml As String
            Try
                myLogger.XmlLog("GetAbbrConfiguration_In", reqXml)
                resXml = m_Req.Request("AppReqGetAbbrConfiguration", retry, interval, reqXml)
                myLogger.XmlLog("GetAbbrConfiguration_Out", resXml)
                m_Response = resXml
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    ' A False result from the parser is returned without setting m_Fault, because
                    ' the device itself did not report a fault.
                    If Not CMessageUtility.SetAddressConfiguration(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Any exception, such as a missing configuration object or a Support value that
        ''' Convert.ToBoolean cannot parse, yields False. Every method below that starts with this
        ''' check then returns True without sending anything.
        ''' </summary>
        Protected Function isSupportAbbr() As Boolean
            Try
                Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.Support)
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns False while m_SupportApiList is still Nothing; otherwise it tests for the exact
        ''' request name in the list.
        ''' </summary>
        Protected Function isSupportPhotoData() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetPhotoData")
        End Function

        ''' <summary>
        ''' GetAbbrSmime uses this check to skip the whole S/MIME download; it also gates the
        ''' program-key variant below.
        ''' </summary>
        Protected Function isSupportGetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqGetSMime")
        End Function

        ''' <summary>
        ''' Needs both AppReqGetSMime in the support list and an OpenAPI version of at least 3.2.
        ''' </summary>
        Protected Function isSupportGetSmimeForProramKey() As Boolean
            If Not isSupportGetSmime() Then
                Return False
            End If
            ' The version is folded into one number as Major*100+Minor. For example, 3.1 gives 301
            ' and is rejected, 3.2 gives 302 and is accepted, and 4.0 gives 400 and is accepted.
            If CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major * 100 + CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        Protected Function isSupportSetSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqSetSMime")
        End Function

        ''' <summary>
        ''' Uses the same rule as isSupportGetSmimeForProramKey, applied to AppReqSetSMime.
        ''' </summary>
        Protected Function isSupportSetSmimeForProramKey() As Boolean
            If Not isSupportSetSmime() Then
                Return False
            End If
            ' Threshold is 302, as in the Get variant: 3.2 or later passes.
            If CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major * 100 + CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor >= 302 Then
                Return True
            End If
            Return False
        End Function

        Protected Function isSupportDeleteSmime() As Boolean
            If m_SupportApiList Is Nothing Then
                Return False
            End If
            Return m_SupportApiList.Contains("AppReqDeleteSMime")
        End Function

        ''' <summary>
        ''' Box support is taken to be the same as an installed HDD. Unlike isSupportAbbr, an
        ''' exception from a missing object here goes to the caller.
        ''' </summary>
        Protected Function isSupportBox() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled
        End Function

        Protected Function isSupportInternetFax() As Boolean
            Return m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax
        End Function

        ''' <summary>
        ''' Only the major version counts: 2.9 gives False and 3.0 gives True.
        ''' </summary>
        Protected Function IsSupportReferLicence() As Boolean
            If CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major >= 3 Then
                Return True
            End If
            Return False
        End Function

        ''' <summary>
        ''' Email, Ftp and Smb are accepted on any device. Fax-type and box-type modes depend on a
        ''' device flag, and any other string returns False.
        ''' </summary>
        Protected Function isSupportedSendMode(ByVal abbr As CAbbr) As Boolean
            Dim sendMode As String = abbr.SendConfiguration.AddressInfo.SendMode
            Select Case sendMode
                Case "Email"
                    Return True
                Case "Ftp"
                    Return True
                Case "Smb"
                    Return True
                ' When the device flag is False, no Return runs inside the case, so control leaves
                ' the Select and reaches the final Return False.
                Case "Fax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportFax Then
                        Return True
                    End If
                Case "Ifax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                        Return True
                    End If
                Case "SipFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter Then
                        Return True
                    End If
                Case "IPAddressFax"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax Then
                        Return True
                    End If
                ' Box, BoxBody and BoxFiery all depend on the same HDD flag that isSupportBox
                ' reads.
                Case "Box"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case "BoxBody"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case "BoxFiery"
                    If m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.LoadingOption.Hdd.IsInstalled Then
                        Return True
                    End If
                Case Else
                    Return False
            End Select
            ' Reached only when a flag-dependent case found its feature missing.
            Return False
        End Function

        ''' <summary>
        ''' There is no Try here, so an unparsable or missing Support value throws to the caller
        ''' instead of giving False.
        ''' </summary>
        Protected Function isSupportGroupAbbr() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.GroupAbbrConfiguration.Support)
        End Function

        Protected Function isSupportProgramKey() As Boolean
            Return Convert.ToBoolean(m_targetDevice.DeviceDataB02.Address.ProgramKeyConfiguration.Support)
        End Function

        ''' <summary>
        ''' Has the same shape as GetAbbrConfiguration and writes through SetAddressConfiguration
        ''' into the same Address object; isSupportProgramKey then reads ProgramKeyConfiguration
        ''' from it.
        ''' </summary>
        Public Function GetProgramKeyConfiguration() As Boolean
            Dim retry, interval As Integer
            Dim reqXml As String = String.Format("<AppReqGetProgramKeyConfiguration><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetProgramKeyConfiguration>", m_AuthKey)
            retry = 0
            interval = 0
            Dim resXml As String
            Try
                myLogger.XmlLog("GetProgramKeyConfiguration_In", reqXml)
                resXml = m_Req.Request("AppReqGetProgramKeyConfiguration", retry, interval, reqXml)
                myLogger.XmlLog("GetProgramKeyConfiguration_Out", resXml)
                m_Response = resXml
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    If Not CMessageUtility.SetAddressConfiguration(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address) Then
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Returns True without any request when abbreviated entries are unsupported, so True means
        ''' nothing failed, not that data was read. It rebuilds the collection with one default
        ''' entry per number, then pages the device list into it, 100 entries per request.
        ''' </summary>
        Public Function GetAbbr() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            Dim idx As Integer
            Dim ret As Boolean
            Dim pageSize, retry, count, interval As Integer
            Dim abbr As CAbbr
            Dim searchKey As String = "None"
            Dim reqXml, resXml As String
            Dim wellUse As String = "false"
            retry = 0
            ' Unlike the configuration requests, which pass 0, the list requests pass an interval
            ' of 1000 to m_Req.Request.
            interval = 1000
            pageSize = 100
            Dim page As Integer
            Try
                ' The old collection is dropped before the device is queried. After a fault or an
                ' exception, the collection holds only defaults and whatever pages were already
                ' merged.
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = Nothing
                m_targetDevice.DeviceDataB02.Address.AbbrCollection = New CAbbrCollection()
                ' MaxValue sets how many numbered slots exist. For example, "3" creates entries
                ' numbered "1", "2" and "3", and "0" creates none. A non-numeric value makes
                ' Integer.Parse throw, so the method returns False.
                For idx = 1 To Integer.Parse(m_targetDevice.DeviceDataB02.Address.AbbrConfiguration.MaxValue)
                    abbr = New CAbbr()
                    abbr.SetDefault(True)
                    abbr.AbbrNo = idx.ToString()
                    m_targetDevice.DeviceDataB02.Address.AbbrCollection.Add(abbr.Copy())
                Next
                ' At most 20 pages of 100 are requested, so entries past offset 2000 are never
                ' fetched.
                For page = 1 To 20
                    ' Start is (page-1)*100+1: page 1 asks for 1 to 100, page 2 for 101 to 200,
                    ' and page 20 for 1901 to 2000.
                    reqXml = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, (page - 1) * pageSize + 1, pageSize)
                    myLogger.XmlLog("GetAbbr_In", reqXml)
                    resXml = m_Req.Request("AppReqGetAbbr", retry, interval, reqXml)
                    myLogger.XmlLog("GetAbbr_Out", resXml)
                    m_Response = resXml
                    If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                        count = CMessageUtility.SetAbbrList(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                        ' A short page means the list is exhausted. With exactly 200 entries, page
                        ' 3 returns 0 and the loop stops there.
                        If count < pageSize Then
                            Exit For
                        End If
                    Else
                        m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                        GetOpenApiError()
                        ' A fault on a later page returns False even though earlier pages have
                        ' already been merged into the collection.
                        Return False
                    End If
                Next
                ' Box names are copied onto entries only when the user box list was loaded
                ' earlier.
                If m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList IsNot Nothing Then
                    CMessageUtility.SetBoxNameToAbbr(m_targetDevice.DeviceDataB02.Address.AbbrCollection, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                End If
                ret = True
            Catch ex As Exception
                ' Any exception, including one from Integer.Parse or the parsers, gives False
                ' without setting m_Fault.
                ret = False
            End Try
            Return ret
        End Function

        ''' <summary>
        ''' Needs both abbreviated-entry and S/MIME-read support, and visits only entries whose
        ''' address info reports a certificate. A device fault ends the whole method with False. An
        ''' exception for one entry is logged, and the loop moves on to the next entry.
        ''' </summary>
        Public Function GetAbbrSmime() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmime() Then
                Return True
            End If
            Dim attachFlag As Boolean
            Dim retry As Integer = 0
            Dim interval As Integer = 1000
            attachFlag = False
            Dim abbr As CAbbr
            Dim tempFile As String = ""
            Dim reqXml, resXml As String
            Dim idx As Integer
            Try
                For idx = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(idx)
                    If abbr.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Try
                            ' The name combines the entry number with a random number, and any
                            ' file already at that path is removed first. This keeps the download
                            ' from landing on a stale file.
                            tempFile = String.Format(m_DataFolder & "\abbrsmimetemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                            reqXml = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>{1}</AddressType><AddressNo>{2}</AddressNo></AppReqGetSMime>", m_AuthKey, "Abbr", abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrSmime_In", reqXml)
                            ' The attachment in the reply is written to tempFile, which
                            ' SetAbbrSmime then reads into the entry.
                            resXml = m_Req.Request("AppReqGetSMime", retry, interval, reqXml, tempFile, attachFlag)
                            myLogger.XmlLog("GetAbbrSmime_Out", resXml)
                            m_Response = resXml
                            myLogger.log(tempFile, "GetAbbrSmime_AttachmentFile", "")
                            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                                CMessageUtility.SetAbbrSmime(resXml, m_MessageNamespace, tempFile, abbr)
                            Else
                                log("Get_SMIME", False)
                                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                                GetOpenApiError()
                                ' Return inside the Try still runs the Finally block, so the temp
                                ' file is deleted before the method returns.
                                Return False
                            End If
                        Catch ex As Exception
                            ' The exception is logged and swallowed, so the method can still end
                            ' with True.
                            log("Get_SMIME", False)
                        Finally
                            ' Runs after success, fault and exception alike, so no temp file is
                            ' left behind for this entry.
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                        End Try
                    End If
                Next
                ' Success is logged once after the loop, even if some entries failed with
                ' exceptions that were logged above.
                log("Get_SMIME", True)
                abbr = Nothing
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Follows the same per-entry download pattern as GetAbbrSmime, gated on photo support and
        ''' IsPhotoExist. It logs each entry separately with the Photo resource text instead of once
        ''' at the end.
        ''' </summary>
        Public Function GetAbbrPhoto() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportPhotoData() Then
                Return True
            End If
            Dim attachFlag As Boolean
            Dim retry As Integer = 0
            Dim interval As Integer = 1000
            attachFlag = False
            Dim abbr As CAbbr
            Dim tempFile As String = ""
            Dim reqXml, resXml As String
            Dim idx As Integer
            Try
                For idx = 0 To m_targetDevice.DeviceDataB02.Address.AbbrCollection.Count - 1
                    abbr = m_targetDevice.DeviceDataB02.Address.AbbrCollection.Item(idx)
                    If abbr.SendConfiguration.AddressInfo.IsPhotoExist() Then
                        Try
                            tempFile = String.Format(m_DataFolder & "\abbrphototemp_{0}_{1}.bin", abbr.AbbrNo, m_rnd.Next())
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                            ' AddressKind is fixed to Public; the entry number identifies which
                            ' photo the device returns.
                            reqXml = String.Format("<AppReqGetPhotoData><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressKind>Public</AddressKind><AddressNo>{1}</AddressNo></AppReqGetPhotoData>", m_AuthKey, abbr.AbbrNo)
                            myLogger.XmlLog("GetAbbrPhoto_In", reqXml)
                            resXml = m_Req.Request("AppReqGetPhotoData", retry, interval, reqXml, tempFile, attachFlag)
                            myLogger.XmlLog("GetAbbrPhoto_Out", resXml)
                            m_Response = resXml
                            myLogger.log(tempFile, "GetAbbrPhoto_AttachmentFile", "")
                            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                                ' Success is logged before SetAbbrPhoto runs. If that call throws,
                                ' the catch below also logs a failure for the same entry.
                                log("GetAbbrPhoto", True, CResourceUtility.GetResourceMessage("Photo"))
                                CMessageUtility.SetAbbrPhoto(resXml, m_MessageNamespace, tempFile, abbr)
                            Else
                                log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetAbbrPhoto", False, CResourceUtility.GetResourceMessage("Photo"))
                        Finally
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Iterates ProgramKeyCollection, which must already be filled. The request sends
        ''' AddressType ProgramKey with KeyNo as the number, and the version check requires OpenAPI
        ''' 3.2 or later.
        ''' </summary>
        Public Function GetProgramKeySmime() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            If Not isSupportGetSmimeForProramKey() Then
                Return True
            End If
            Dim attachFlag As Boolean
            Dim retry As Integer = 0
            Dim interval As Integer = 1000
            attachFlag = False
            Dim programKey As CProgramKey
            Dim tempFile As String = ""
            Dim reqXml, resXml As String
            Dim idx As Integer
            Try
                For idx = 0 To m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Count - 1
                    ' programKey is assigned before the inner Try, so the catch can still log its
                    ' KeyNo.
                    programKey = m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection.Item(idx)
                    If programKey.SendConfiguration.AddressInfo.IsSmimeExist() Then
                        Try
                            tempFile = String.Format(m_DataFolder & "\progsmimetemp_{0}_{1}.bin", programKey.KeyNo, m_rnd.Next())
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                            reqXml = String.Format("<AppReqGetSMime><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AddressType>ProgramKey</AddressType><AddressNo>{1}</AddressNo></AppReqGetSMime>", m_AuthKey, programKey.KeyNo)
                            myLogger.XmlLog("GetProgramKeySmime_In", reqXml)
                            resXml = m_Req.Request("AppReqGetSMime", retry, interval, reqXml, tempFile, attachFlag)
                            myLogger.XmlLog("GetProgramKeySmime_Out", resXml)
                            m_Response = resXml
                            myLogger.log(tempFile, "GetProgramKeySmime_AttachmentFile", "")
                            If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                                log("GetProgramKeySmime", True, programKey.KeyNo)
                                ' Success is logged before the certificate is applied; an
                                ' exception here is logged again as a failure.
                                CMessageUtility.SetProgramKeySmime(resXml, m_MessageNamespace, tempFile, programKey)
                            Else
                                log("GetProgramKeySmime", False, programKey.KeyNo)
                                m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                                GetOpenApiError()
                                Return False
                            End If
                        Catch ex As Exception
                            log("GetProgramKeySmime", False, programKey.KeyNo)
                        Finally
                            If File.Exists(tempFile) Then
                                File.Delete(tempFile)
                            End If
                        End Try
                    End If
                Next
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Requests a single entry (Start 1, Length 1) to confirm that the device answers a list
        ''' request. It returns True on any acknowledgement, whatever the count.
        ''' </summary>
        Public Function GetAbbrForEntryConfirm() As Boolean
            If Not isSupportAbbr() Then
                Return True
            End If
            Dim pageSize, retry, count, interval As Integer
            Dim searchKey As String = "None"
            Dim reqXml, resXml As String
            Dim wellUse As String = "false"
            retry = 0
            interval = 1000
            pageSize = 1
            Try
                reqXml = String.Format("<AppReqGetAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><AbbrListCondition><SearchKey>{1}</SearchKey><WellUse>{2}</WellUse><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{3}</Start><Length>{4}</Length></OffsetRange></ObtainCondition><BackUp>true</BackUp><BackUpPassword>BACKUP_PASSWORD</BackUpPassword></AbbrListCondition></AppReqGetAbbr>", m_AuthKey, searchKey, wellUse, 1, pageSize)
                myLogger.XmlLog("GetAbbrForEntryConfirm_In", reqXml)
                resXml = m_Req.Request("AppReqGetAbbr", retry, interval, reqXml)
                myLogger.XmlLog("GetAbbrForEntryConfirm_Out", resXml)
                m_Response = resXml
                If CMessageUtility.IsAck(resXml, m_MessageNamespace) Then
                    ' Writes into the collection as it stands, without the reset and default
                    ' numbering that GetAbbr performs first.
                    count = CMessageUtility.SetAbbrList(resXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.AbbrCollection)
                Else
                    m_Fault = CMessageUtility.GetFault(resXml, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class

End Namespace

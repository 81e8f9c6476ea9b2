' Sends group abbreviation and program key entries to the OAP service as XML requests, and reads
' the user box list back from it. Regist* methods send every entry one request at a time and stop
' at the first reply that is not an Ack. Write*ForUpdate methods send only Appended entries and
' report whether all of them succeeded. Write*ByPackage methods send a whole collection as one CSV
' attachment, numbered by the shared m_FileID counter and recorded in m_HashTableFileID.
' WriteStartByPackage sends the closing package with FILEID_LAST and the start flag On, so it
' belongs after the data packages. Every request overwrites m_Response, and failed replies set
' m_Fault.
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataConvertV422
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Namespace SdkLibV422.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Common"

#Region "OAP Message "
#End Region
        ''' <summary>
        ''' Last Fileid that response to the package 
        ''' </summary>
        Public Const FILEID_LAST As Integer = 9999

#End Region

#Region "Common"

#Region "Common Method"
#Region "Address"

        ''' <summary>
        ''' RegistGroupAbbr
        ''' </summary>
        ''' <param name="grpList">GroupAbbr List of CDevice object</param>
        ''' <returns>true:success.false:fail.</returns>
        ''' <remarks></remarks>
        Public Function WriteGroupAbbrForUpdate(ByVal grpList As DataObjectV422.Device.Address.CGroupAbbrCollection) As Boolean
            'If GroupAbbr is not supported then return true
            If Not isSupportGroupAbbr() Then
                ' An unsupported feature counts as success, so a calling sequence carries on
                ' without sending anything.
                Return True
            End If

            ' requestIndex and maxOnceRequestCount are passed unchanged to every m_Req.Request
            ' call and are never advanced between entries, so each request carries exactly one
            ' group abbreviation.
            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            ' These flags become the lowercase text "false" and "true" inside the CreateCondition
            ' element of each request.
            Dim autoFlg As Boolean = False
            Dim overWriteFlg As Boolean = True

            Dim grp As DataObjectV422.Device.Address.CGroupAbbr = Nothing

            Dim groupAbbrMessages As String = ""

            Dim targetCounter As Integer = 0
            Dim successCounter As Integer = 0
            Dim xmlMessage As String
            Dim response As String
            Try

                ' Only entries whose EditFlag is Appended are sent. Any other entry is skipped and
                ' not counted, so a list of 5 with 2 appended entries gives targetCounter 2.
                For index As Integer = 0 To grpList.Count - 1
                    grp = grpList(index)
                    If grp.EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        Continue For
                    End If
                    'increment target counter
                    targetCounter += 1

                    groupAbbrMessages = groupAbbrMessages.Replace("<SendGroup />", "")

                    'Make GroupAbbr Message
                    groupAbbrMessages = Utility.CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    'Create the dynamic xml based on current parames
                    xmlMessage = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, autoFlg.ToString.ToLower, overWriteFlg.ToString.ToLower, m_LockKey, groupAbbrMessages)

                    ' The request XML is logged before sending and the reply after it, under
                    ' method-specific tags, so each exchange can be paired in the log.
                    myLogger.XmlLog("WriteGroupAbbrForUpdate_In", xmlMessage)

                    'SendRecieve Request to the OAP
                    response = m_Req.Request("AppReqSetGroupAbbr", requestIndex, maxOnceRequestCount, xmlMessage)

                    myLogger.XmlLog("WriteGroupAbbrForUpdate_Out", response)

                    ' m_Response is overwritten on every request, so after the loop it holds only
                    ' the reply for the last appended entry.
                    m_Response = response

                    'Check the response is Ack
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        'Increment success counter
                        successCounter += 1
                        log("RegistGroupAbbr", True, grp.Name)

                        'Failed to Register

                    Else
                        Dim errorDetail As String = ""

                        Try

                            ' Parsing the fault and GetOpenApiError sit inside an empty Catch, so
                            ' a malformed reply cannot abort the loop. If GetFault throws, m_Fault
                            ' keeps whatever value it had before.
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        'Get Error Msg (Empty if not faulted)
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' A failure is logged but the loop goes on to the next appended entry. It
                        ' shows up only in the final count comparison.
                        log("RegistGroupAbbr", False, grp.Name)
                    End If
                Next

                ' Example: 3 appended entries with 2 Acks gives 2 = 3, which is False. With no
                ' appended entries it is 0 = 0, so the method returns True without sending any
                ' request.
                Return successCounter = targetCounter
            Catch ex As Exception
                ' An exception from building, sending or parsing ends the loop at once. Entries
                ' already accepted by the service stay written.
                Return False
            Finally
                grp = Nothing
            End Try

        End Function

        ''' <summary>
        ''' RegistGroupAbbr
        ''' </summary>
        ''' <param name="grpList">GroupAbbr List of CDevice object</param>
        ''' <returns>true:success.false:fail.</returns>
        ''' <remarks></remarks>
        Public Function RegistGroupAbbr(ByVal grpList As DataObjectV422.Device.Address.CGroupAbbrCollection) As Boolean
            'If GroupAbbr is not supported then return true
            If Not isSupportGroupAbbr() Then Return True

            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim autoFlg As Boolean = False
            Dim overWriteFlg As Boolean = True
            Dim targetCounter As Integer = 0
            Dim successCounter As Integer = 0
            Dim grp As DataObjectV422.Device.Address.CGroupAbbr = Nothing

            Dim groupAbbrMessage As String

            ' The status text is the resource message plus the 1-based position plus "/" and the
            ' total, for example the third of 8 entries shows msg & "3/8". It is raised before
            ' each entry is sent.
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("SetGroupAbbrMsg")
            Dim msgVol As String = "/" + CStr(grpList.Count)

            Try
                ' Unlike WriteGroupAbbrForUpdate, every entry is sent here whatever its EditFlag.
                For index As Integer = 0 To grpList.Count - 1
                    RaiseEvent NowExcutingStatus(msg & CStr(index + 1) & msgVol)
                    grp = grpList(index)

                    'increment target counter
                    targetCounter += 1

                    'Make GroupAbbr Message
                    groupAbbrMessage = Utility.CMessageUtility.GetGroupAbbrMessage(grp, m_MessageNamespace)

                    'Create the dynamic xml based on current parames
                    Dim xmlMessage As String = String.Format("<AppReqSetGroupAbbr><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetGroupAbbr>", m_AuthKey, autoFlg.ToString.ToLower, overWriteFlg.ToString.ToLower, m_LockKey, groupAbbrMessage)

                    myLogger.XmlLog("RegistGroupAbbr_In", xmlMessage)

                    'SendRecieve Request to the OAP
                    Dim response As String = m_Req.Request("AppReqSetGroupAbbr", requestIndex, maxOnceRequestCount, xmlMessage)

                    myLogger.XmlLog("RegistGroupAbbr_Out", response)

                    ' m_Response holds the reply to the most recent entry, including the one that
                    ' caused an early return.
                    m_Response = response

                    'Check the response is Ack
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        'Increment success counter
                        successCounter += 1
                        log("RegistGroupAbbr", True, grp.Name)

                        'Failed to Register

                    Else
                        Dim errorDetail As String = ""

                        Try

                            ' Fault parsing is shielded here too, so the failure log and the False
                            ' return still happen even when the reply cannot be parsed.
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        'Get Error Msg (Empty if not faulted)
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistGroupAbbr", False, grp.Name)

                        ' The first rejected entry ends the whole registration. Later entries are
                        ' never sent, and earlier ones remain registered.
                        Return False
                        ' End the sequence
                    End If
                Next
                ' This line is reached only when every entry got an Ack. An empty list returns
                ' True without any request.
                Return True
            Catch ex As Exception
                ' RegistGroupAbbr Request Failed
                Return False
            Finally
                grp = Nothing
            End Try

        End Function

        ''' <summary>
        ''' Sends the target device's whole GroupAbbrCollection as one CSV attachment instead of one
        ''' request per entry. It uses no parameter.
        ''' </summary>
        Public Function WriteGroupAbbrByPackage() As Boolean

            'If GroupAbbr is not supported then return true
            If Not isSupportGroupAbbr() Then
                Return True
            End If

            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim targetCount As Integer = 0
            Dim successCounter As Integer = 0
            Dim startWrite As Boolean = True

            '' Create SetData package message
            Dim oAppReqSetPackageData As New CAppReqSetPackageData()

            ' The temporary attachment name comes from the "tmppkgg0" prefix. The Finally block
            ' deletes the file on every exit path, including the early return.
            Dim attachMessageFileName As String = Me.getAttachFileName("tmppkgg0")

            'Set target hash
            Dim packageHash As New Hashtable
            ' tmpKeyName wraps packageHash under the resource key "SetGroupAbbrMsg", and that
            ' wrapper is what m_HashTableFileID stores for this file id.
            Dim tmpKeyName As New Hashtable

            Try
                'Make SetData Message
                oAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                oAppReqSetPackageData.LockKey = m_LockKey
                oAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                ' ReportInfo carries this side's address and current callback port, with reporting
                ' switched On.
                oAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                oAppReqSetPackageData.ReportInfo.Address = m_MyAddress
                oAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                oAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                oAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                ' StartFlag Off marks this as a data package. Only WriteStartByPackage sends the
                ' On flag.
                oAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is incremented before anything is checked. If it was 3, this package
                ' uses 4, and the id stays used even when the early return below sends nothing.
                m_FileID += 1
                oAppReqSetPackageData.FileID = m_FileID

                ' The XML is serialized before the attachment is built, so the request body does
                ' not depend on the package content.
                Dim xmlMessage As String = Utility.CXmlSerializeUtility.GetSerializedXml(oAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' MakeGroupAbbrPackageData is given the OAP version parts, the product name, the
                ' attachment path and packageHash. Only packageHash is examined afterwards to
                ' decide whether to send.
                Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachMessageFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, packageHash)

                ' Return if the target data is not exist.
                If packageHash Is Nothing OrElse packageHash.Count = 0 Then
                    ' With nothing to package, the method reports success without contacting the
                    ' service.
                    Return True
                End If

                myLogger.XmlLog("WriteGroupAbbrByPackage_In", xmlMessage)

                'SendRecieve Request to the OAP
                Dim response As String = m_Req.Request("AppReqSetPackageData", requestIndex, maxOnceRequestCount, xmlMessage, attachMessageFileName, startWrite)

                myLogger.XmlLog("WriteGroupAbbrByPackage_Out", response)

                m_Response = response

                ' The attachment path is logged so the file that was sent can be identified before
                ' the Finally block removes it.
                myLogger.log(attachMessageFileName, "WriteGroupAbbrByPackage_AttachmentFile", "")

                tmpKeyName.Add("SetGroupAbbrMsg", packageHash)
                ' The id-to-hash entry is stored before the reply is checked, so it is recorded
                ' even when the service rejects the package.
                m_HashTableFileID(m_FileID) = tmpKeyName


                'Check the response is Ack
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    'Failed to Register
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' GetFault is not shielded here. A parse exception falls through to the outer
                    ' Catch, which also returns False.
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("GroupAbbr"))
                    ' End the sequence
                    Return False
                End If

                Return True
            Catch ex As Exception
                'Send Request to OAP failed 
                Return False

            Finally
                ' The file is deleted only if it exists, because an exception before the
                ' attachment is built leaves no file behind.
                If System.IO.File.Exists(attachMessageFileName) Then
                    System.IO.File.Delete(attachMessageFileName)
                End If
            End Try


        End Function

        ''' <summary>
        ''' Sends the closing package. It uses the fixed id FILEID_LAST, StartFlag On and an
        ''' attachment built from an empty collection. Unlike the other package methods, it does no
        ''' feature-support check.
        ''' </summary>
        Public Function WriteStartByPackage() As Boolean

            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim targetCount As Integer = 0
            Dim successCounter As Integer = 0
            Dim startWrite As Boolean = True

            '' Create SetData package message
            Dim oAppReqSetPackageData As New CAppReqSetPackageData()

            ' A separate prefix, "tmppkgs0", gives the closing attachment a name of its own.
            Dim attachMessageFileName As String = Me.getAttachFileName("tmppkgs0")
            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("SetPackageDataStartWrite")

            'Set target hash
            Dim packageHash As Hashtable = Nothing

            Try
                'Make SetData Message
                oAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                oAppReqSetPackageData.LockKey = m_LockKey
                ' RequestItem is GroupAbbr here, even when the data packages before it carried
                ' program keys.
                oAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                oAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                oAppReqSetPackageData.ReportInfo.Address = m_MyAddress
                oAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                oAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                oAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                oAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.On
                ' The fixed id leaves m_FileID unchanged, and no m_HashTableFileID entry is
                ' recorded for the closing package.
                oAppReqSetPackageData.FileID = FILEID_LAST  '9999

                Dim xmlMessage As String = Utility.CXmlSerializeUtility.GetSerializedXml(oAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' An empty collection is passed so that the attachment carries no entries, only
                ' what the builder writes for an empty list.
                Utility.CMessageUtility.MakeGroupAbbrPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachMessageFileName, New DataObjectV422.Device.Address.CGroupAbbrCollection, packageHash)

                ' A single status event is raised before the request, not one per entry.
                RaiseEvent NowExcutingStatus(msg)

                myLogger.XmlLog("WriteStartByPackage_In", xmlMessage)

                'SendRecieve Request to the OAP
                Dim response As String = m_Req.Request("AppReqSetPackageData", requestIndex, maxOnceRequestCount, xmlMessage, attachMessageFileName, startWrite)

                myLogger.XmlLog("WriteStartByPackage_Out", response)

                m_Response = response

                myLogger.log(attachMessageFileName, "WriteStartByPackage_AttachmentFile", "")


                'Check the response is Ack
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    ' The log calls here pass no item name, unlike the data package methods.
                    log("SetPackageDataStartWrite", True)
                Else
                    'Failed to Register
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageDataStartWrite", False)
                    ' End the sequence
                    Return False
                End If

                Return True
            Catch ex As Exception
                'Send Request to OAP failed 
                Return False

            Finally
                ' The same cleanup as the data packages, so no temporary file outlives the call.
                If System.IO.File.Exists(attachMessageFileName) Then
                    System.IO.File.Delete(attachMessageFileName)
                End If
            End Try

        End Function

#End Region
#Region "Program Key"
        ''' <summary>
        ''' RegistProgramKey
        ''' </summary>
        ''' <param name="pgList">Program List of Address of CDevice object</param>
        ''' <returns>true:success.false:fail.</returns>
        ''' <remarks></remarks>
        Public Function RegistProgramKey(ByVal pgList As DataObjectV422.Device.Address.CProgramKeyCollection) As Boolean


            'Check If Skip then return true
            If Not isSupportProgramKey() Then Return True

            ' As with group abbreviations, each request carries one program key, and the paging
            ' arguments never change between requests.
            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim autoFlg As Boolean = False
            Dim overWriteFlg As Boolean = True
            Dim targetCounter As Integer = 0
            Dim successCounter As Integer = 0


            Dim msg As String = Logger.CResourceUtility.GetResourceMessage("SetProgramKeyMsg")
            ' The total is fixed before the loop, so the status reads position/total, for example
            ' "2/5".
            Dim msgVol As String = "/" & pgList.Count.ToString

            Try

                'Create the dynamic xml based on current parames
                For index As Integer = 0 To pgList.Count - 1

                    RaiseEvent NowExcutingStatus(msg & (index + 1).ToString & msgVol)

                    'Create the Abbr message
                    Dim pg As DataObjectV422.Device.Address.CProgramKey = pgList(index)

                    'increment target counter
                    targetCounter += 1

                    'Execute Request
                    Dim programKeyMessages As String = Utility.CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

                    ' Unlike the group abbreviation XML, this request also carries a RequestItem
                    ' element set to ProgramKey, ahead of OperatorInfo.
                    Dim xmlMessage As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, autoFlg.ToString.ToLower, overWriteFlg.ToString.ToLower, m_LockKey, programKeyMessages)

                    myLogger.XmlLog("RegistProgramKey_In", xmlMessage)

                    'SendRecieve Request to the OAP
                    Dim response As String = m_Req.Request("AppReqSetProgramKey", requestIndex, maxOnceRequestCount, xmlMessage)

                    myLogger.XmlLog("RegistProgramKey_Out", response)

                    m_Response = response

                    'Check the response is Ack
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        'Increment success counter
                        successCounter += 1
                        log("RegistProgramKey", True, pg.Name)

                        'Failed to Register

                    Else
                        Dim errorDetail As String = ""

                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        'Get Error Msg (Empty if not faulted)
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        log("RegistProgramKey", False, pg.Name)
                        ' The first rejected program key ends the method. Keys after it are not
                        ' sent.
                        Return False
                        ' End the sequence
                    End If
                Next
                Return True
            Catch ex As Exception
                ' RegistProgramKey Request Failed
                log("RegistProgramKey", False, "Exception")
                Return False
            End Try
        End Function

        Public Function WriteProgramKeyForUpdate(ByVal pgList As DataObjectV422.Device.Address.CProgramKeyCollection) As Boolean

            'Check If Skip then return true
            If Not isSupportProgramKey() Then Return True

            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim autoFlg As Boolean = False
            Dim overWriteFlg As Boolean = True
            Dim targetCounter As Integer = 0
            Dim successCounter As Integer = 0
            Dim pg As DataObjectV422.Device.Address.CProgramKey = Nothing

            Try

                'Create the dynamic xml based on current parames
                For index As Integer = 0 To pgList.Count - 1

                    'Create the Abbr message
                    pg = pgList(index)

                    'Skip delete data.
                    If pg.EditFlag <> DataObjectV422.Device.Common.CEnumDefine.EEditFlag.Appended Then
                        ' Any EditFlag other than Appended is skipped, not only deletions. Skipped
                        ' keys do not count toward targetCounter.
                        Continue For
                    End If

                    'increment target counter
                    targetCounter += 1

                    'Execute Request
                    Dim programKeyMessages As String = Utility.CMessageUtility.GetProgramKeyMessage(pg, m_MessageNamespace)

                    Dim xmlMessage As String = String.Format("<AppReqSetProgramKey><RequestItem>ProgramKey</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><CreateCondition><Auto>{1}</Auto><OverWrite>{2}</OverWrite></CreateCondition><LockKey>{3}</LockKey>{4}</AppReqSetProgramKey>", m_AuthKey, autoFlg.ToString.ToLower, overWriteFlg.ToString.ToLower, m_LockKey, programKeyMessages)

                    myLogger.XmlLog("WriteProgramKeyForUpdate_In", xmlMessage)
                    'SendRecieve Request to the OAP
                    Dim response As String = m_Req.Request("AppReqSetProgramKey", requestIndex, maxOnceRequestCount, xmlMessage)
                    myLogger.XmlLog("WriteProgramKeyForUpdate_Out", response)
                    m_Response = response

                    'Check the response is Ack
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        'Increment success counter
                        successCounter += 1
                        ' The success and failure logs reuse the "RegistProgramKey" key, so these
                        ' entries look the same as those from RegistProgramKey.
                        log("RegistProgramKey", True, pg.Name)

                        'Failed to Register

                    Else
                        Dim errorDetail As String = ""

                        Try
                            m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                            GetOpenApiError()
                        Catch ex As Exception
                        End Try

                        'Get Error Msg (Empty if not faulted)
                        If Not m_Fault Is Nothing Then
                            errorDetail = m_Fault.detail.Result.ErrorDetails
                        End If

                        ' The failure is logged and the loop continues. The result is settled only
                        ' by the count comparison below.
                        log("RegistProgramKey", False, pg.Name)
                    End If
                Next
                ' Example: 4 appended keys with 4 Acks gives True. One rejection gives 3 = 4,
                ' which is False, yet all four requests were still sent.
                Return successCounter = targetCounter
            Catch ex As Exception
                ' An exception returns False without a log entry, unlike RegistProgramKey.
                Return False
            Finally
                pg = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Packages the program key list passed in by the caller, whereas WriteGroupAbbrByPackage
        ''' reads its collection from m_targetDevice.
        ''' </summary>
        Public Function WriteProgramKeyByPackage(ByVal pgList As DataObjectV422.Device.Address.CProgramKeyCollection) As Boolean

            'If ProgramKey is not supported then return true
            If Not isSupportProgramKey() Then
                Return True
            End If

            Dim requestIndex As Integer = 0
            Dim successCount As Integer
            Dim maxOnceRequestCount As Integer = 1000 'Request once
            Dim targetCount As Integer = 0
            Dim successCounter As Integer = 0
            Dim startWrite As Boolean = True

            '' Create SetData package message
            Dim oAppReqSetPackageData As New CAppReqSetPackageData()

            ' The "tmppkgp0" prefix keeps this attachment name apart from those of the group
            ' abbreviation and closing packages.
            Dim attachMessageFileName As String = Me.getAttachFileName("tmppkgp0")

            'Set target hash
            Dim packageHash As New Hashtable
            Dim tmpKeyName As New Hashtable

            Try
                'Make SetData Message
                oAppReqSetPackageData.OperatorInfo.AuthKey = m_AuthKey
                oAppReqSetPackageData.LockKey = m_LockKey
                oAppReqSetPackageData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                oAppReqSetPackageData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                oAppReqSetPackageData.ReportInfo.Address = m_MyAddress
                oAppReqSetPackageData.ReportInfo.PortNo = m_CurrentCallbackPort
                oAppReqSetPackageData.Operation = CAppReqSetPackageData.OperationEnum.Add
                oAppReqSetPackageData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                oAppReqSetPackageData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off

                ' m_FileID is shared with the group abbreviation package. If that package used 4,
                ' this one uses 5, whatever order the two are called in.
                m_FileID += 1
                oAppReqSetPackageData.FileID = m_FileID
                Dim xmlMessage As String = Utility.CXmlSerializeUtility.GetSerializedXml(oAppReqSetPackageData, GetType(CAppReqSetPackageData), m_MessageNamespace)

                ' MakeProgramPackageData fills packageHash. Its count decides whether anything is
                ' sent.
                Utility.CMessageUtility.MakeProgramPackageData(m_OapVersion.Major.ToString, m_OapVersion.Minor.ToString, m_ProductName, attachMessageFileName, pgList, packageHash)

                ' Return if the target data is not exist.
                If packageHash Is Nothing OrElse packageHash.Count = 0 Then
                    ' An empty result returns True, and the file id incremented above stays
                    ' consumed.
                    Return True
                End If
                myLogger.XmlLog("WriteProgramKeyByPackage_In", xmlMessage)
                'SendRecieve Request to the OAP
                Dim response As String = m_Req.Request("AppReqSetPackageData", requestIndex, maxOnceRequestCount, xmlMessage, attachMessageFileName, startWrite)
                myLogger.XmlLog("WriteProgramKeyByPackage_Out", response)
                m_Response = response

                myLogger.log(attachMessageFileName, "WriteProgramKeyByPackage_AttachmentFile", "")

                tmpKeyName.Add("SetProgramKeyMsg", packageHash)
                ' The recorded entry is keyed "SetProgramKeyMsg", so lookups by file id can tell
                ' program key packages from group abbreviation packages.
                m_HashTableFileID(m_FileID) = tmpKeyName


                'Check the response is Ack
                If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                    log("SetPackageData", True, GetMessageResource("ProgramKey"))
                Else
                    'Failed to Register
                    m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    log("SetPackageData", False, GetMessageResource("ProgramKey"))
                    ' End the sequence
                    Return False
                End If

                Return True
            Catch ex As Exception
                'Send Request to OAP failed 
                Return False
            Finally
                ' The cleanup runs on every path, including the early return when nothing was
                ' packaged.
                If System.IO.File.Exists(attachMessageFileName) Then
                    System.IO.File.Delete(attachMessageFileName)
                End If
            End Try

        End Function
#End Region
#Region "GetUserBoxList"
        ''' <summary>
        ''' Rebuilds m_targetDevice's user box list by requesting pages of user boxes until a short
        ''' page arrives or 10 pages have been read.
        ''' </summary>
        Public Function GetUserBoxList() As Boolean

            'If Box is not supported then return true
            If Not isSupportBox() Then Return True

            Dim requestIndex As Integer
            Dim maxOnceRequestCount As Integer
            Dim maxNum As Integer
            requestIndex = 0
            maxOnceRequestCount = 1000 'Request once
            maxNum = 100

            Try
                ' The list is cleared before the first request. A failure partway through leaves
                ' it holding only the pages received so far.
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()
                Dim currentCount As Integer
                ' Page i asks for Start (i - 1) * 100 + 1 and Length 100, so page 3 starts at 201.
                ' Ten pages cover at most 1000 boxes.
                For i As Integer = 1 To 10
                    '' Create Request Message 
                    Dim xmlMessage As String = _
                        String.Format("<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>", m_AuthKey, (i - 1) * maxNum + 1, maxNum)

                    myLogger.XmlLog("GetUserBoxList_In", xmlMessage)

                    Dim response As String = m_Req.Request("AppReqGetUserBoxList", requestIndex, maxOnceRequestCount, xmlMessage)

                    myLogger.XmlLog("GetUserBoxList_Out", response)
                    m_Response = response

                    'Check the response is Ack
                    If Utility.CMessageUtility.IsAck(response, m_MessageNamespace) Then
                        ' SetBoxList is given UserBoxList and returns a count for this page, which
                        ' decides whether another page is requested.
                        currentCount = Utility.CMessageUtility.SetBoxList(response, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' A count below 100 marks the last page. Exactly 100 fetches the next
                        ' page, which may come back empty.
                        If currentCount < maxNum Then
                            Exit For
                        End If

                    Else
                        m_Fault = Utility.CMessageUtility.GetFault(response, m_MessageNamespace)
                        GetOpenApiError()
                        ' A non-Ack reply on any page returns False. Boxes already stored from
                        ' earlier pages stay in the list.
                        log("GetUserBoxList", False)
                        ' End the sequence
                        Return False
                    End If
                Next
                ' Success is logged once, after the last page or after the tenth full page, with
                ' no sign of whether more boxes existed.
                log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                log("GetUserBoxList", False)
                Return False
            End Try
        End Function
#End Region

#End Region

#Region "Common Method (Event to UI)"
#End Region

#End Region

    End Class
End Namespace

' Sends the device's permanent Box setting and add or delete packages for address-book items
' through OpenAPI requests, as part of the CSdkSequence class. Each request method returns True
' early when the item is unsupported or there is nothing to send. Otherwise it builds request XML
' from the shared m_AuthKey and m_LockKey, calls m_Req.Request, logs the request and the reply,
' and stores the raw reply in m_Response. A reply that is not an Ack fills m_Fault and gives
' False. The package methods share m_FileID, which each increments before use, and store their
' per-item message table under that id in m_HashTableFileID; a temporary attachment named by
' getAttachFileName is passed to a CMessageUtility builder and to the request, and a Finally block
' removes it. Small helpers compare the before and after Box settings, unpack a bundled WSDL zip
' under m_DataFolder, and turn a host name into its first resolved address.
Option Strict On
Imports System.Resources
Imports System.Data.SqlTypes
Imports System.Runtime.Remoting
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.Constant
Imports DRADEVIO.bt.psa.v4.DataObjectV422
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.AddressBook
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.Address.Parameter
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Job
Imports DRADEVIO.bt.psa.v4.DataObjectV422.Job.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV422.Logger

Namespace SdkLibV422.ComSequence

    Partial Public MustInherit Class CSdkSequence
#Region "Member Variable"

#Region "Request Information"

        '#7994 2014/07/10 Assign
        ' Change Step 2 Start
        ' Change Step 2 End

        ''' <summary>
        ''' Target device
        ''' </summary>
        ''' <remarks></remarks>
        '-----------------2013/04/23 Refactoring Start--------------------
        '-----------------2013/04/23 Refactoring End  --------------------

        '#7673 2014/02/24 Change
        ' Change Step 01 Start

        ' Change Step 01 End

        '#7742 2014/03/19 add Start
        '#7742 2014/03/19 add End

        '-----------------2013/05/16 Refactoring Start--------------------  
        '-----------------2013/05/16 Refactoring End  -------------------- 

        '#8267 Change Start
        '#8267 Change End

#End Region

        '#18888 Add Start
        Public Function WriteBoxPermanentSetting() As Boolean
            ' Sends the Box permanent setting as a single AppReqSetDevicePermanentSetting request.
            ' Returns True on an Ack or when there is no Box to send, and False on a fault reply
            ' or any exception. The 0 timeout and 0 retry values are passed to m_Req.Request as
            ' they are.
            Dim TIMEOUT_VALUE As Integer = 0

            'リトライは行わない(デフォルト)
            Dim RETRY_COUNT As Integer = 0

            'Createメッセージの準備
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
                ' A missing Box counts as nothing to write. No request is sent, m_Response and
                ' m_Fault keep their earlier values, and the caller sees success.
                Return True
            End If

            Dim xmlMessage As String
            Dim response As String          'HTTP Response格納変数

            'プロセス制御の準備
            Try

                ' The Box object becomes an XML fragment in the message namespace, and the format
                ' string below places it as the last child of the root, after LockKey.
                Dim BoxMsg As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

                'AppReqSetDevicePermanentSetting電文を作成する
                xmlMessage = _
                    String.Format _
                    ( _
                        "<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", _
                        m_AuthKey, _
                        m_LockKey, _
                        BoxMsg _
                    )
                ' The logged text is exactly the string handed to Request, so the In and Out log
                ' entries can be matched to one exchange.
                myLogger.XmlLog("WriteBoxPermanentSetting_In", xmlMessage)
                'OpenAPIリクエスト実行
                response = m_Req.Request("AppReqSetDevicePermanentSetting", TIMEOUT_VALUE, RETRY_COUNT, xmlMessage)
                myLogger.XmlLog("WriteBoxPermanentSetting_Out", response)
                ' m_Response is set before the Ack check, so callers can read the raw reply after
                ' both success and failure. If Request throws instead, m_Response keeps the value
                ' from the previous call.
                m_Response = response

                'エラーが発生したかどうかに応じた処理
                If CMessageUtility.IsAck(response, m_MessageNamespace) = True Then

                    '正常終了の場合
                    'AppReqSetDevicePermanentSetting実行成功
                    log("WriteBoxPermanentSetting", True)
                Else

                    '中で処理中のエラーの場合（サーバ上で発生したエラー）
                    'Faultの内容をDeviceオブジェクトに設定する
                    m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)

                    'OpenAPI error set 
                    GetOpenApiError()

                    'AppReqSetDevicePermanentSetting実行失敗
                    log("WriteBoxPermanentSetting", False)
                    ' A device-side error returns False with m_Fault describing it, and
                    ' GetOpenApiError runs only after m_Fault has been taken from this reply.
                    Return False
                End If

                Return True
            Catch ex As Exception
                'エラーの場合（ネットワーク上で発生したエラー）
                'WriteBoxPermanentSettingの実行に失敗した旨をログに記録
                log("WriteBoxPermanentSetting", False)
                ' Exceptions from building, sending or checking the message land here. Only the
                ' failure log is written, so m_Fault does not describe this case.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Tells whether the Box permanent setting differs between m_BeforeDeviceData and
        ''' m_AfterDeviceData, using CBox.Equals called on the before value. Both data objects and
        ''' their admin and permanent setting parts must be present. A Nothing before Box throws
        ''' NullReferenceException, because Equals is called on it.
        ''' </summary>
        Protected Function isModifiedBoxPermanentSetting() As Boolean
            Dim BeforeBoxPermanentInfo As CBox
            Dim AfterBoxPermanentInfo As CBox

            BeforeBoxPermanentInfo = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
            AfterBoxPermanentInfo = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box
            '変更前と変更後が違っていた場合、データ更新制御を行う
            Dim isChanged As Boolean = Not BeforeBoxPermanentInfo.Equals(AfterBoxPermanentInfo)
            ' True when Equals reports a difference. Two Box values that Equals treats as equal
            ' give False.
            Return isChanged
        End Function

#End Region

        '#8267 Add Change Start
        ''' <summary>
        ''' Extract WSDL for SymenexBk.
        ''' </summary>
        ''' <returns>Boolean</returns>
        ''' <remarks></remarks>
        Protected Function WsdlExtractZip() As Boolean
            'Set zip file path.
            Dim strZipPath As String = m_DataFolder & "\Define\SymenexBkPh10Plugin\WSDL\wsdl_donaubk.zip"
            'Set destination path.
            CZipUtility.ExtractZip(strZipPath, m_DataFolder & "\Define\SymenexBkPh10Plugin\WSDL")
            ' Unpacks wsdl_donaubk.zip from the plugin's WSDL folder under m_DataFolder into that
            ' same folder. True comes back whenever ExtractZip returns. Any exception it throws is
            ' not caught here and reaches the caller instead of becoming False.
            Return True
        End Function
        '#8267 Add End

        '2016/10/12 #13211 Add Start
        Protected Shared Function toIpAddress(source As String) As String
            Try
                ' GetHostAddresses throws on Nothing, an over-long or invalid name, or a failed
                ' lookup. The Catch below turns each of these into a return of source.
                Dim add As Net.IPAddress() = Net.Dns.GetHostAddresses(source)
                If add Is Nothing OrElse add.Length = 0 Then
                    ' An empty result keeps the caller's original text rather than returning an
                    ' empty string.
                    Return source
                End If
                ' Only the first address is used. When a name has several, their order comes from
                ' the resolver and may put an IPv6 address first, which ToString writes in colon
                ' form.
                Return add(0).ToString()
            Catch ex As Exception
                Return source
            End Try
        End Function
        '2016/10/12 #13211 Add End

#Region "Delete Address For CM Mode By Package"
        ''' <summary>
        ''' Delete Address For CM Mode By Package
        ''' </summary>
        ''' <param name="executedCount">Executed Number</param>
        ''' <param name="dProgressValue">Progress Value</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' Deletes the device's Abbr entries with one AppReqSetPackageData request, using
            ' Operation Delete and a CSV attachment built from AbbrCollection. Returns True when
            ' Abbr is unsupported, when the builder yields no messages, or on an Ack. Returns
            ' False on a fault reply or any exception.
            If Me.isSupportAbbr = False Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            Dim hashDeleteAbbrMsg As Hashtable
            Dim hashDeleteAbbrFileID As Hashtable

            ' executedNum is passed to Request as it is, and this method never reads it back.
            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            ' The Finally block copies successedCnt into executedCount. No step here changes it,
            ' so callers receive 0 on every path.
            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            '------------------- 2013/05/20 Refactoring start -------------------
            Dim attachfile As String = Me.getAttachFileName("tmppkgad0")
            '------------------- 2013/05/20 Refactoring end -------------------
            hashDeleteAbbrMsg = New Hashtable
            ' hashDeleteAbbrMsg is filled by the builder through its last argument.
            ' hashDeleteAbbrFileID wraps it under one named key before the wrapper is stored per
            ' FileID.
            hashDeleteAbbrFileID = New Hashtable

            ' The attachment path is fixed before the Try. That lets the Finally test for the file
            ' and remove it even when an early Return or an exception leaves the Try.
            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                ' Every request in this file uses the same m_AuthKey and m_LockKey.
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                ' ReportInfo is switched on, with m_MyAddress and m_CurrentCallbackPort as its
                ' address and port.
                reqData.ReportInfo.Address = Me.m_MyAddress
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' m_FileID is incremented before use, so each package request carries a fresh
                ' number. For example, with m_FileID at 4 this request is sent as FileID 5 and its
                ' messages are stored under key 5. The increment happens even when the method
                ' later returns early, so ids can skip.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                ' The request XML is serialized before the attachment is built. It therefore
                ' depends only on the fields set above, not on the item data.
                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder receives the OpenAPI major and minor version numbers as text, the
                ' product name, the attachment path and the device's AbbrCollection.
                CMessageUtility.MakeAbbrPackageDataForDelete(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, Me.m_targetDevice.DeviceData.Address.AbbrCollection, hashDeleteAbbrMsg)

                ' An empty message table means there is nothing to delete, so success is returned
                ' without contacting the device. The Finally still removes any attachment already
                ' created.
                If hashDeleteAbbrMsg Is Nothing OrElse hashDeleteAbbrMsg.Count = 0 Then
                    Return True
                End If

                '---20140802 ADD START---
                Me.myLogger.XmlLog("DeleteAbbrByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                Me.myLogger.XmlLog("DeleteAbbrByPackage_Out", response)
                '#7740 ADD STRAT
                hashDeleteAbbrFileID.Add("DeleteAbbrMsg", hashDeleteAbbrMsg)
                '#7740 ADD END
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteAbbrFileID
                ' The table stored just above under the current FileID is kept whether or not the
                ' reply is an Ack, and Item assignment replaces any table already held under that
                ' id. The attachment is logged here because the Finally deletes it when the method
                ' returns.
                Me.myLogger.log(attachfile, "DeleteAbbrByPackage_AttachmentFile", "")
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("Abbr"))
                Else
                    ' On a fault reply this method only sets m_Fault. It does not call
                    ' GetOpenApiError, unlike the ProgramKey, Smime and photo methods.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.log("DeletePackageData", False, GetMessageResource("Abbr"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False without logging and without changing m_Fault.
                Return False
            Finally
                ' write 20131019 #13211
                executedCount = successedCnt

                ' The existence check covers exits that happened before the builder created the
                ' file. Errors from File.Delete are swallowed, so they cannot replace the return
                ' value or an exception already in flight.
                If System.IO.File.Exists(attachfile) = True Then
                    Try
                        System.IO.File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function

#End Region

#Region "Delete Group Address For CM Mode By Package"
        '#8769 2014/12/24 Add Start
        ''' <summary>
        ''' Delete Group Address For CM Mode By Package
        ''' </summary>
        ''' <param name="executedCount">Executed Number</param>
        ''' <param name="dProgressValue">Progress Value</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' Follows the same steps as DeleteAbbrByPackage, but for GroupAbbrCollection with
            ' RequestItem GroupAbbr and its own attachment prefix. Returns True without a request
            ' when GroupAbbr is unsupported.
            If Me.isSupportGroupAbbr = False Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            Dim hashDeleteGroupAbbrMsg As Hashtable
            Dim hashDeleteGroupAbbrFileID As Hashtable

            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            ' As in the Abbr delete, successedCnt stays 0 and is what the Finally hands back as
            ' executedCount.
            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            '------------------- 2013/05/20 Refactoring start -------------------
            Dim attachfile As String = Me.getAttachFileName("tmppkggd0")
            '------------------- 2013/05/20 Refactoring end -------------------
            hashDeleteGroupAbbrMsg = New Hashtable
            ' The group message table is wrapped under the key DeleteGroupAbbrMsg before being
            ' stored per FileID.
            hashDeleteGroupAbbrFileID = New Hashtable

            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqData.ReportInfo.Address = Me.m_MyAddress
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The counter is shared with the other package methods. For example, an Abbr
                ' delete followed by this one in the same sequence sends FileID 5 and then FileID
                ' 6.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The device's GroupAbbrCollection supplies the entries to delete, and the builder
                ' fills the message table.
                CMessageUtility.MakeGroupAbbrPackageDataForDelete(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, hashDeleteGroupAbbrMsg)

                ' No group messages means no request, and m_Response keeps its earlier value.
                If hashDeleteGroupAbbrMsg Is Nothing OrElse hashDeleteGroupAbbrMsg.Count = 0 Then
                    Return True
                End If

                '---20140802 ADD START---
                Me.myLogger.XmlLog("DeleteGroupAbbrByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                Me.myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", response)
                '#7740 ADD STRAT
                hashDeleteGroupAbbrFileID.Add("DeleteGroupAbbrMsg", hashDeleteGroupAbbrMsg)
                '#7740 ADD END
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteGroupAbbrFileID
                ' The attachment is logged before the Finally removes it. The table stored above
                ' stays under this FileID even if the reply turns out to be a fault.
                Me.myLogger.log(attachfile, "DeleteGroupAbbrByPackage_AttachmentFile", "")
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
                Else
                    ' Only m_Fault is set on a fault reply here; GetOpenApiError is not called.
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    Me.log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Any exception, including one from serialization or the builder, gives False
                ' without a log entry.
                Return False
            Finally
                ' write 20131019 #13211
                executedCount = successedCnt

                ' Deletion errors are swallowed, so cleanup cannot change the outcome.
                If System.IO.File.Exists(attachfile) = True Then
                    Try
                        System.IO.File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function
        '#8769 2014/12/24 Add End

#End Region

#Region "Delete ProgramKey For CM Mode By Package"
        '#7742 2014/03/24 By Package Add Start
        ''' <summary>
        ''' Delete ProgramKey For CM Mode By Package
        ''' </summary>
        ''' <param name="executedCount">Executed Number</param>
        ''' <param name="dProgressValue">Progress Value</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0.0) As Boolean
            ' Deletes the device's ProgramKey entries in the same way as the Abbr delete, using
            ' ProgramKeyCollection and RequestItem ProgramKey. Two things differ: the table is
            ' stored after the attachment is logged, and a fault reply also calls GetOpenApiError.
            If Me.isSupportProgramKey = False Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            Dim hashDeleteProgramKeyMsg As Hashtable
            Dim hashDeleteProgramKeyFileID As Hashtable

            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            '------------------- 2013/05/20 Refactoring start -------------------
            Dim attachfile As String = Me.getAttachFileName("tmppkgpd0")
            '------------------- 2013/05/20 Refactoring end -------------------
            hashDeleteProgramKeyMsg = New Hashtable
            ' The ProgramKey message table is stored under the key DeleteProgramKeyMsg.
            hashDeleteProgramKeyFileID = New Hashtable

            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqData.ReportInfo.Address = Me.m_MyAddress
                '#7994 2014/07/10 Assign
                ' Change Step 3 Start
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Change Step 3 End
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter gives this request the next unused FileID, even if the method
                ' returns early below.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder reads the device's ProgramKeyCollection and fills the message table
                ' through its last argument.
                CMessageUtility.MakeProgramPackageDataForDelete(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, Me.m_targetDevice.DeviceData.Address.ProgramKeyCollection, hashDeleteProgramKeyMsg)

                ' No ProgramKey messages means success with no request sent.
                If hashDeleteProgramKeyMsg Is Nothing OrElse hashDeleteProgramKeyMsg.Count = 0 Then
                    Return True
                End If

                '---20140802 ADD START---
                Me.myLogger.XmlLog("DeleteProgramKeyByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                Me.myLogger.XmlLog("DeleteProgramKeyByPackage_Out", response)

                Me.myLogger.log(attachfile, "DeleteProgramKeyByPackage_AttachmentFile", "")
                hashDeleteProgramKeyFileID.Add("DeleteProgramKeyMsg", hashDeleteProgramKeyMsg)
                ' Storing happens after the attachment log in this method. Both steps follow the
                ' request and come before the Ack check, so the order does not affect the result.
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteProgramKeyFileID
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKey"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' GetOpenApiError runs after m_Fault has been assigned from this reply, the
                    ' same order as in WriteBoxPermanentSetting.
                    Me.GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False without logging or updating m_Fault.
                Return False
            Finally
                ' write 20131019 #13211
                executedCount = successedCnt

                ' Cleanup ignores deletion errors, as in the other delete methods that report
                ' executedCount.
                If System.IO.File.Exists(attachfile) = True Then
                    Try
                        System.IO.File.Delete(attachfile)
                    Catch ex As Exception
                    End Try
                End If
            End Try
        End Function
#End Region

#Region "Delete Smime Address For CM Mode By Package"
        ''' <summary>
        ''' Delete Smime Address For CM Mode By Package
        ''' </summary>
        ''' <param name="smimeDataList">Delete Address information</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function DeleteAbbrSmimeByPackage(smimeDataList As CSMimeSettingList) As Boolean
            ' Deletes the Smime settings named in smimeDataList for Abbr entries, passing the
            ' device's AbbrCollection to the builder alongside the list. Returns True without a
            ' request when Abbr is unsupported.
            If isSupportAbbr() = False Then
                Return True
            End If

            ' Here the emptiness check is on the caller's list, not on the built message table.
            ' Once the list has items a request is always sent, even if the builder adds no
            ' messages.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            Dim hashDeleteSmimeMsg As Hashtable
            Dim hashDeleteSmimeFileID As Hashtable

            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            ' This method uses its own attachment prefix, separate from the other package methods.
            Dim attachfile As String = Me.getAttachFileName("tmppkgsad0")
            hashDeleteSmimeMsg = New Hashtable
            hashDeleteSmimeFileID = New Hashtable

            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.AbbrSmime
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqData.ReportInfo.Address = Me.m_MyAddress
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter gives this request the next FileID, under which its table is
                ' stored.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder receives both the caller's Smime list and the device's
                ' AbbrCollection, and fills hashDeleteSmimeMsg.
                CMessageUtility.MakeAbbrSmimePackageDataForDelete(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, _
                                           smimeDataList, m_targetDevice.DeviceData.Address.AbbrCollection, hashDeleteSmimeMsg)
                Me.myLogger.XmlLog("DelteAbbrSmimeByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.myLogger.XmlLog("DelteAbbrSmimeByPackage_Out", response)
                ' The reply is logged before it is stored in m_Response, the reverse of the order
                ' used in the Abbr and GroupAbbr deletes; both happen before the Ack check.
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                hashDeleteSmimeFileID.Add("DeleteSMimeMsg", hashDeleteSmimeMsg)
                ' Both Smime delete methods store their table under the same key name,
                ' DeleteSMimeMsg, so their tables are told apart only by FileID.
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteSmimeFileID
                Me.myLogger.log(attachfile, "DelteAbbrSmimeByPackage_AttachmentFile", "")
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("AbbrSmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' A fault reply sets m_Fault and then runs GetOpenApiError before logging the
                    ' failure.
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("AbbrSmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False without logging or updating m_Fault.
                Return False
            Finally
                ' File.Delete is not wrapped in its own Try here. An error while removing the
                ' attachment propagates out of the Finally and replaces the method's return value
                ' or pending exception.
                If System.IO.File.Exists(attachfile) = True Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try

        End Function
#End Region

#Region "Delete ProgramKey Smime Address For CM Mode By Package"
        '#7742 2014/03/19 By Package Add Start
        ''' <summary>
        ''' Delete ProgramKey Smime Address For CM Mode By Package
        ''' </summary>
        ''' <param name="smimeDataList">Delete Address information</param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function DeleteProgramKeySmimeByPackage(smimeDataList As CSMimeSettingList) As Boolean
            ' Does the same as DeleteAbbrSmimeByPackage for ProgramKey entries, using
            ' ProgramKeyCollection and RequestItem ProgramSmime. Returns True without a request
            ' when ProgramKey is unsupported.
            If Me.isSupportProgramKey = False Then
                Return True
            End If

            ' A Nothing or empty list means nothing to delete. A non-empty list always leads to a
            ' request.
            If smimeDataList Is Nothing OrElse smimeDataList.Count = 0 Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            Dim hashDeleteSmimeMsg As Hashtable
            Dim hashDeleteSmimeFileID As Hashtable

            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            ' This method uses its own attachment prefix, separate from the Abbr Smime one.
            Dim attachfile As String = Me.getAttachFileName("tmppkgspd0")
            hashDeleteSmimeMsg = New Hashtable
            hashDeleteSmimeFileID = New Hashtable

            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramSmime
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqData.ReportInfo.Address = Me.m_MyAddress
                '#7994 2014/07/10 Assign
                ' Change Step 4 Start
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Change Step 4 End
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Delete
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter gives this request the next FileID.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder receives the caller's Smime list together with the device's
                ' ProgramKeyCollection.
                CMessageUtility.MakeProgramKeySmimePackageDataForDelete(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, _
                                           smimeDataList, m_targetDevice.DeviceData.Address.ProgramKeyCollection, hashDeleteSmimeMsg)
                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.myLogger.XmlLog("DelteProgramKeySmimeByPackage_Out", response)
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                hashDeleteSmimeFileID.Add("DeleteSMimeMsg", hashDeleteSmimeMsg)
                ' The table goes under DeleteSMimeMsg at this request's FileID, whatever the reply
                ' turns out to be.
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteSmimeFileID
                Me.myLogger.log(attachfile, "DelteProgramKeySmimeByPackage_AttachmentFile", "")
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("DeletePackageData", True, GetMessageResource("ProgramKeySmime"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    ' GetOpenApiError runs only after m_Fault holds this reply's fault.
                    GetOpenApiError()
                    Me.log("DeletePackageData", False, GetMessageResource("ProgramKeySmime"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False with no log entry.
                Return False
            Finally
                ' As in the Abbr Smime delete, an error from File.Delete here is not caught.
                If System.IO.File.Exists(attachfile) = True Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try
        End Function
#End Region

#Region "Write Abbr Photo Data For CM Mode By Package"
        '#7456()
        ''' <summary>
        ''' Write Abbr Photo Data For CM Mode By Package
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        ''' 
        Public Function WriteAbbrPhotoDataByPackage() As Boolean
            ' Adds photo data for Abbr entries with one AppReqSetPackageData request. It uses
            ' Operation Add rather than Delete and logs under SetPackageData.
            If Me.isSupportAbbr = False Then
                Return True
            End If

            ' Both Abbr support and photo support are required. If either is missing, True is
            ' returned without a request.
            If Me.isSupportPhotoData = False Then
                Return True
            End If

            '1 Initialization
            Dim reqData As CAppReqSetPackageData
            Dim blnResult As Boolean
            ' This table receives the photo messages from MakeAbbrPhotoPackageData and is stored
            ' under the key SetPhotoDataMsg.
            Dim hashDeleteSmimeMsg As Hashtable
            Dim hashDeleteSmimeFileID As Hashtable

            Dim executedNum As Integer = 0

            Dim TIMEOUT_VALUE As Integer = 1000

            Dim successedCnt = 0
            Dim failedCnt = 0
            blnResult = True

            'Instantiation CAppReqSetPackageData
            reqData = New CAppReqSetPackageData
            Dim attachfile As String = Me.getAttachFileName("tmppkgap0")
            hashDeleteSmimeMsg = New Hashtable
            hashDeleteSmimeFileID = New Hashtable

            Try
                '2 Make CAppReqSetPackageData
                reqData.OperatorInfo.AuthKey = Me.m_AuthKey
                reqData.LockKey = Me.m_LockKey
                reqData.RequestItem = CAppReqSetPackageData.RequestItemEnum.Photo
                reqData.ReportInfo.Enable = CReportInfo.EnableEnum.On
                reqData.ReportInfo.Address = Me.m_MyAddress
                '#7994 2014/07/10 Assign
                ' Change Step 5 Start
                reqData.ReportInfo.PortNo = Me.m_CurrentCallbackPort
                ' Change Step 5 End
                reqData.Operation = CAppReqSetPackageData.OperationEnum.Add
                reqData.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
                reqData.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
                ' The shared counter gives this request the next FileID, even if no photo messages
                ' are built.
                Me.m_FileID += 1
                reqData.FileID = Me.m_FileID

                Dim reqMsg As String = CXmlSerializeUtility.GetSerializedXml(reqData, GetType(CAppReqSetPackageData), Me.m_MessageNamespace)

                ' The builder reads the device's AbbrCollection and fills the table with the photo
                ' entries to send.
                CMessageUtility.MakeAbbrPhotoPackageData(Me.m_OapVersion.Major.ToString(), Me.m_OapVersion.Minor.ToString(), m_ProductName, attachfile, m_targetDevice.DeviceData.Address.AbbrCollection, hashDeleteSmimeMsg)
                ' No photo messages means success with no request, and the Finally removes any
                ' attachment already written.
                If hashDeleteSmimeMsg Is Nothing OrElse hashDeleteSmimeMsg.Count = 0 Then
                    Return True
                End If

                '---20140802 ADD START---
                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_In", reqMsg)

                '3 Request takes place
                'Execution of Request():AppReqSetPackageData
                Dim response As String = Me.m_Req.Request("AppReqSetPackageData", executedNum, TIMEOUT_VALUE, reqMsg, attachfile, blnResult)

                '---20140928 #7742 MOD START---
                Me.myLogger.XmlLog("WriteAbbrPhotoDataByPackage_Out", response)
                Me.m_Response = response
                '---20140928 #7742 MOD E N D---

                hashDeleteSmimeFileID.Add("SetPhotoDataMsg", hashDeleteSmimeMsg)
                ' The photo table is kept under this FileID whether or not the reply is an Ack.
                Me.m_HashTableFileID.Item(Me.m_FileID) = hashDeleteSmimeFileID
                Me.myLogger.log(attachfile, "WriteAbbrPhotoDataByPackage_AttachmentFile", "")
                '4 Result check
                If CMessageUtility.IsAck(response, Me.m_MessageNamespace) Then
                    Me.log("SetPackageData", True, GetMessageResource("Photo"))
                Else
                    Me.m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetPackageData", False, GetMessageResource("Photo"))
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions give False without logging or updating m_Fault.
                Return False
            Finally
                ' Errors from File.Delete are not caught here, so they leave the method from the
                ' Finally.
                If System.IO.File.Exists(attachfile) = True Then
                    System.IO.File.Delete(attachfile)
                End If
            End Try
        End Function
#End Region

    End Class
End Namespace

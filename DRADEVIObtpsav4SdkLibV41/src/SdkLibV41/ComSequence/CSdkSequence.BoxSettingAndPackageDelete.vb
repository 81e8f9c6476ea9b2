' Exchanges XML request messages with a device through m_Req. It reads box, system-connection,
' Bmlinks and SSDP settings, writes the box permanent setting, and deletes address-book, group and
' program-key data by uploading a package. Each exchange builds a message with m_AuthKey (and
' m_LockKey for writes and deletes), logs it, sends it and keeps the raw reply in m_Response. On
' an Ack, read methods parse the reply into m_targetDevice.DeviceDataB02; write and delete methods
' take their source values from m_targetDevice.DeviceData instead. Any other reply is parsed into
' m_Fault, which CanContinueBoxChange later inspects. Small helpers cover auth-key sizing,
' Shift-JIS name truncation, WSDL archive selection and host-name resolution.
Imports System.Net
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v4.DataObjectV41
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV41.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.CommonSourceLib
Imports ICSharpCode.SharpZipLib.Zip
Imports System.IO
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Type.Fault

Namespace SdkLibV41.ComSequence

Partial Public MustInherit Class CSdkSequence

    '認証種別ごとのauth_keyのサイズを取得する.
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        ' The device type comes from the biometric auth setting last read into DeviceDataB02, and
        ' nSize is returned through ByRef alongside the type name.
        Dim DeviceType As String
        DeviceType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        ' Only Au101 and Au102 are recognized: Au101 gives 376 and Au102 gives 536. Any other
        ' value, including Nothing or an empty string, is replaced by Au101 with size 376, so
        ' callers always get one of the two known pairs.
        If DeviceType = "Au101" Then
            nSize = 376
        ElseIf DeviceType = "Au102" Then
            nSize = 536
        Else
            DeviceType = "Au101"
            nSize = 376
        End If
        Return DeviceType
    End Function

    '最終リクエストのレスポンスを読み、Fault電文を検出した場合には、
    'エラー詳細に基づき処理継続すべきボックス変更を判定する.
    Public ReadOnly Property CanContinueBoxChange() As Boolean
        Get
            ' Every step down the Fault chain is guarded and any exception is swallowed. The
            ' property therefore answers False, rather than throwing, when no Fault was recorded
            ' or its detail is incomplete.
            Try
                If (m_Fault IsNot Nothing) Then
                    If (m_Fault.detail IsNot Nothing) Then
                        If (m_Fault.detail.Result IsNot Nothing) Then
                            ' Only this one error detail lets a box change continue. Any other
                            ' Fault, or no Fault at all, yields False.
                            If (E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails)) Then
                                Return True
                            End If
                        End If
                    End If
                End If
            Catch ex As Exception
            End Try
            Return False
        End Get
    End Property

    'VAのみセキュリティポリシーを厳しくしたため追加
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        Dim OutputUSERNAME As String
        Dim prevUSERNAME As String
        Dim Index As Integer
        ' Nothing or an empty name yields an empty user name rather than an exception.
        If BoxNameToUserName Is Nothing = True OrElse BoxNameToUserName.Length <= 0 Then
            Return ""
        End If
        ' Length is measured in Shift-JIS bytes, not characters. A name of 10 double-byte
        ' characters (20 bytes) passes through unchanged, while 11 of them (22 bytes) goes to the
        ' truncation branch.
        If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
            'そのまま設定
            Return BoxNameToUserName
        Else
            '※20文字を超えたときの値がわからないので、文字列を逆に取得
            prevUSERNAME = ""
            OutputUSERNAME = ""
            Index = 0
            ' Characters are appended one at a time until the byte count reaches 20. This branch
            ' runs only when the whole name exceeds 20 bytes, so the limit is always hit before
            ' Substring can run past the end of the string.
            While (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(OutputUSERNAME) < 20) 'byte数で比較
                prevUSERNAME = OutputUSERNAME
                OutputUSERNAME = OutputUSERNAME + BoxNameToUserName.Substring(Index, 1)
                'ボックス名が20bytesを超えた場合、20bytesを超える前のボックス名をUSERNAMEとして返す
                If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(OutputUSERNAME) > 20 Then
                    Return prevUSERNAME
                End If
                Index = Index + 1
            End While
            ' Reached only when the count lands exactly on 20; for example, 25 ASCII characters
            ' return the first 20.
            Return OutputUSERNAME
        End If
    End Function

    '=== Systemタグ以下の取得（AppReqGetDeviceInfoDetail-SystemConnection) ===
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean

            ' A Fault reply returns False from inside the Try after GetOpenApiError. Any exception
            ' while building, sending or parsing is caught and also returns False, without
            ' logging.
            Dim iRet As Boolean
            '送信メッセージの生成
            Dim AppReqGetDeviceInfoDetail As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                                    "<RequestItem>SystemConnection</RequestItem>" & _
                                                                    "<OperatorInfo>" & _
                                                                        "<AuthKey>{0}</AuthKey>" & _
                                                                    "</OperatorInfo>" & _
                                                                "</AppReqGetDeviceInfoDetail>", m_AuthKey)
            ' TimeOut and retryCount are both 0 and go straight to m_Req.Request; the package
            ' delete methods below pass a retry count of 1000 instead.
            Dim TimeOut As Integer = 0
            Dim retryCount As Integer = 0
            Dim ResponseMessage As String
            Try
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", AppReqGetDeviceInfoDetail)
                ResponseMessage = m_Req.Request("AppReqGetDeviceInfoDetail", TimeOut, retryCount, AppReqGetDeviceInfoDetail)
                myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", ResponseMessage)
                ' The raw reply is stored in m_Response before it is checked, so it is kept
                ' whether the device acknowledged or faulted.
                m_Response = ResponseMessage
                ' On Ack, the SystemConnection node of DeviceDataB02 is filled in place, and True
                ' follows once SetSystemConnectionSetting completes without throwing.
                If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) = True Then
                    '正常時
                    CMessageUtility.SetSystemConnectionSetting(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
                Else
                    '異常終了
                    m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                iRet = True
            Catch exp As Exception
                iRet = False
            End Try
            Return iRet

    End Function

    ''' <summary>
    '''Bmlinks(Active Directory)の取得
    ''' </summary>
    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean

        ' When the device lists AppReqGetWsdl among its supported APIs, this request is skipped.
        ' True is returned and DeviceDataB02's Bmlinks setting is left as it was.
        If m_SupportApiList.Contains("AppReqGetWsdl") = True Then
            Return True
        End If

        Dim iRet As Boolean
        '送信メッセージの生成
        Dim AppReqGetDeviceInfoDetail As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                                "<RequestItem>Bmlinks</RequestItem>" & _
                                                                "<OperatorInfo>" & _
                                                                    "<AuthKey>{0}</AuthKey>" & _
                                                                "</OperatorInfo>" & _
                                                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim TimeOut As Integer = 0
        Dim retryCount As Integer = 0
        Dim ResponseMessage As String
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", AppReqGetDeviceInfoDetail)
            ResponseMessage = m_Req.Request("AppReqGetDeviceInfoDetail", TimeOut, retryCount, AppReqGetDeviceInfoDetail)
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", ResponseMessage)
            m_Response = ResponseMessage
            ' Same exchange as GetDeviceInfoDetail_SystemConnection, but an Ack fills
            ' NetworkSetting.BmlinksSetting.
            If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) = True Then
                '正常時
                CMessageUtility.SetBmlinksSetting(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
            Else
                '異常終了
                m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            iRet = True
        Catch exp As Exception
            iRet = False
        End Try

        Return iRet
    End Function

    Public Function GetDeviceInfoDetail_Ssdp() As Boolean

        ' Skipped with True under the same AppReqGetWsdl condition as GetDeviceInfoDetail_Bmlinks.
        If m_SupportApiList.Contains("AppReqGetWsdl") = True Then
            Return True
        End If

        Dim iRet As Boolean
        '送信メッセージの生成
        Dim AppReqGetDeviceInfoDetail As String = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                                                "<RequestItem>Ssdp</RequestItem>" & _
                                                                "<OperatorInfo>" & _
                                                                    "<AuthKey>{0}</AuthKey>" & _
                                                                "</OperatorInfo>" & _
                                                            "</AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim TimeOut As Integer = 0
        Dim retryCount As Integer = 0
        Dim ResponseMessage As String
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", AppReqGetDeviceInfoDetail)

            ResponseMessage = m_Req.Request("AppReqGetDeviceInfoDetail", TimeOut, retryCount, AppReqGetDeviceInfoDetail)
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", ResponseMessage)
            m_Response = ResponseMessage
            ' An Ack fills NetworkSetting.SsdpSetting; a Fault sets m_Fault, calls GetOpenApiError
            ' and returns False.
            If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) = True Then
                '正常時
                CMessageUtility.SetSsdpSetting(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
            Else
                '異常終了
                m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            iRet = True
        Catch exp As Exception
            iRet = False
        End Try

        Return iRet
    End Function

    '=== devicepermanentsetting boxの取得（AppReqGetDevicePermanentSetting ) ===
    Public Function GetBoxPermanentSetting() As Boolean

        Dim AppReqGetBoxPermanentSetting As String

        ' In this read message RequestItem follows OperatorInfo, while the set message in
        ' WriteBoxPermanentSetting puts RequestItem first.
        AppReqGetBoxPermanentSetting = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                                                "<OperatorInfo>" & _
                                                                    "<AuthKey>{0}</AuthKey>" & _
                                                                "</OperatorInfo>" & _
                                                                "<RequestItem>Box</RequestItem>" & _
                                                            "</AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim TimeOut As Integer = 0
        Dim retryCount As Integer = 0
        Dim ResponseMessage As String
        Try
            myLogger.XmlLog("GetBoxPermanentSetting_In", AppReqGetBoxPermanentSetting)
            ResponseMessage = m_Req.Request("AppReqGetDevicePermanentSetting", TimeOut, retryCount, AppReqGetBoxPermanentSetting)
            myLogger.XmlLog("GetBoxPermanentSetting_Out", ResponseMessage)
            m_Response = ResponseMessage
            If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) = True Then
                ' 成功時の処理
                If CMessageUtility.SetBoxPermanentSetting(ResponseMessage, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) = False Then
                    Return False
                End If
                log("GetBoxPermanentSetting", True)
            Else
                ' 失敗時の処理
                m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxPermanentSetting", False)
                ' Only a device Fault marks LastError as GETCONFIG; an exception is logged as a
                ' failure but leaves LastError untouched.
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
            Return True
        Catch exp As Exception
            log("GetBoxPermanentSetting", False)
            Return False
        End Try

    End Function


    ''' <summary>
    ''' Sends the Box section of DeviceData as a set request carrying both m_AuthKey and m_LockKey.
    ''' A missing Box section means nothing is sent and True is returned.
    ''' </summary>
    Public Function WriteBoxPermanentSetting() As Boolean

        Const TIME_OUT As Integer = 0
        Const RETRY_COUNT As Integer = 0

        ' 設定が無い場合の処理
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
            Return True
        End If
        Try
            '送信メッセージの生成
            Dim AppReqSetDevicePermanentSetting As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)
            Dim Message As String = String.Format("<AppReqSetDevicePermanentSetting>" & _
                                                         "<RequestItem>Box</RequestItem>" & _
                                                         "<OperatorInfo>" & _
                                                             "<AuthKey>{0}</AuthKey>" & _
                                                         "</OperatorInfo>" & _
                                                         "<LockKey>{1}</LockKey>" & _
                                                         "{2}" & _
                                                     "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, AppReqSetDevicePermanentSetting)
            myLogger.XmlLog("WriteBoxPermanentSetting_In", Message)
            Dim ResponseMessage As String = m_Req.Request("AppReqSetDevicePermanentSetting", TIME_OUT, RETRY_COUNT, Message)
            myLogger.XmlLog("WriteBoxPermanentSetting_Out", ResponseMessage)
            m_Response = ResponseMessage
            ' On Ack the method only logs success; the reply is not parsed back into
            ' DeviceDataB02.
            If CMessageUtility.IsAck(ResponseMessage, m_MessageNamespace) = True Then
                '成功時の処理
                log("WriteBoxPermanentSetting", True)
            Else
                ' 失敗時の処理
                m_Fault = CMessageUtility.GetFault(ResponseMessage, m_MessageNamespace)
                GetOpenApiError()
                log("WriteBoxPermanentSetting", False)
                Return False
            End If

            Return True

        Catch exp As Exception
            ' Socket通信に失敗した時の処理
            log("WriteBoxPermanentSetting", False)
            ' Any exception, including one thrown while building the message, is logged as a
            ' failed write and returns False.
            Return False
        End Try

    End Function

    '設定値に変更があったか返す
    Protected Function isModifiedBoxPermanentSetting() As Boolean
        ' Compares the Box sections of m_BeforeDeviceData and m_AfterDeviceData with CBox.Equals.
        ' The before section must not be Nothing, or the call throws NullReferenceException; an
        ' after section of Nothing is passed to Equals as is.
        Dim before As Permanent.CBox
        Dim after As Permanent.CBox
        before = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
        after = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box
        Return Not before.Equals(after)
    End Function

    Protected Function WsdlExtractZip() As Boolean
        ' The system OID table is copied into an ArrayList so it can be sorted and searched with
        ' Contains.
        Dim list As New ArrayList
        list.AddRange(TargetSysOIDTable)
        'Collectionをソート
        list.Sort()
        Dim zipFile As String
        If list.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) = True Then
            ' A match selects wsdl_ar.zip and every other device gets wsdl_do2.zip. Both archives
            ' extract into the same WSDL folder under m_DataFolder.
            zipFile = m_DataFolder & "\Define\GartaLia\WSDL\wsdl_ar.zip"
        Else
            zipFile = m_DataFolder & "\Define\GartaLia\WSDL\wsdl_do2.zip"
        End If
        'zip解凍
        CZipUtility.ExtractZip(zipFile, m_DataFolder & "\Define\GartaLia\WSDL")
        ' True is returned whenever extraction does not throw.
        Return True
    End Function

    Protected Overloads Shared Function toIpAddress(ByVal source As String) As String
        Try
            ' Resolves the name through DNS and returns the first address in the order the
            ' resolver gives. A literal IP address comes back in its normalized text form.
            Dim addresses() As System.Net.IPAddress = System.Net.Dns.GetHostAddresses(source)
            If addresses Is Nothing OrElse addresses.Length = 0 Then
                ' An empty result, or any error caught below, falls back to the original string.
                ' The method never throws and returns the input unchanged when it cannot resolve
                ' it.
                Return source
            End If
            Return addresses(0).ToString()
        Catch ex As Exception
            Return source
        End Try
    End Function

#Region "DeletePackageData"

    '=== パッケージによる単一アドレス帳の削除（AppReqSetPackageData) ===
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        '機能に対応していない場合、なにもしない
        If isSupportAbbr() = False Then
            ' When the device does not support abbreviated-address data, deletion counts as done
            ' and True is returned without a request.
            Return True
        End If

        Const TIME_OUT As Integer = 0
        ' Unlike the single-message requests, the package upload passes 1000 as the retry argument
        ' to m_Req.Request.
        Const RETRY_COUNT As Integer = 1000


        Dim TotalSequnceCount As Integer = 0
        Dim SequnceCount As Integer = 0
        Dim IsSuccess As Boolean = True

        Dim TestTarget As CAppReqSetPackageData
        TestTarget = New CAppReqSetPackageData

        '送信する添付ファイル名を取得
        Dim attachFileName As String = getAttachFileName("tmppkgad0")
        ' The package builder fills ht with the entries it writes into the attachment, so an empty
        ' table means there is nothing to delete.
        Dim ht As System.Collections.Hashtable
        ht = New System.Collections.Hashtable
        Dim fileidht As System.Collections.Hashtable
        fileidht = New System.Collections.Hashtable

        Try
            TestTarget.OperatorInfo.AuthKey = m_AuthKey
            TestTarget.LockKey = m_LockKey
            TestTarget.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            TestTarget.ReportInfo.Enable = CReportInfo.EnableEnum.On
            TestTarget.ReportInfo.Address = m_MyAddress
            TestTarget.ReportInfo.PortNo = m_CurrentCallbackPort
            TestTarget.Operation = CAppReqSetPackageData.OperationEnum.Delete
            TestTarget.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            TestTarget.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


            '一連のシーケンスごとにユニークな値を設定する
            m_FileID = m_FileID + 1
            ' m_FileID is incremented before use, so each package sequence on this object gets a
            ' new FileID. It advances even when the method later returns early with nothing to
            ' send.
            TestTarget.FileID = m_FileID
            '送信メッセージの生成
            Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(TestTarget, GetType(CAppReqSetPackageData), m_MessageNamespace)
            '添付ファイルを生成
            CMessageUtility.MakeAbbrPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.AbbrCollection, ht)
            '送信するデータが無い場合
            If ht Is Nothing OrElse ht.Count = 0 Then
                ' An empty result returns True before any request is sent; the Finally block still
                ' removes the attachment if the builder created one.
                Return True
            End If
            myLogger.XmlLog("DeleteAbbrByPackage_In", AppReqSetPackageData)
            ' The CSV attachment built above is sent together with the serialized request, whose
            ' ReportInfo carries Enable On, m_MyAddress and m_CurrentCallbackPort.
            m_Response = m_Req.Request("AppReqSetPackageData", TIME_OUT, RETRY_COUNT, AppReqSetPackageData, attachFileName, IsSuccess)
            myLogger.XmlLog("DeleteAbbrByPackage_Out", m_Response)
            ' The entries are recorded in m_HashTableFileID under this FileID before the reply is
            ' checked, so a Fault still leaves an entry keyed by it.
            fileidht.Add("DeleteAbbrMsg", ht)
            m_HashTableFileID(m_FileID) = fileidht
            myLogger.log(attachFileName, "DeleteAbbrByPackage_AttachmentFile", "")
            If (CMessageUtility.IsAck(m_Response, m_MessageNamespace) = True) Then
                log("DeletePackageData", True, GetMessageResource("Abbr"))

            Else
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("Abbr"))
                Return False
            End If
            Return True
        Catch exp As Exception
            Return False
        Finally
            ' executedCount is assigned in Finally, so the ByRef output is set on every exit,
            ' including early returns and exceptions.
            executedCount = SequnceCount
            ' The temporary attachment is deleted on every exit. A failure to delete is ignored,
            ' so it cannot change the method's result.
            If (System.IO.File.Exists(attachFileName)) Then
                Try
                    System.IO.File.Delete(attachFileName)
                Catch ex As Exception
                    ' 例外を無視する
                End Try
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same sequence as DeleteAbbrByPackage for group abbreviated addresses. It builds a tmppkggd0
    ''' attachment from GroupAbbrCollection, uses RequestItem GroupAbbr, and stores the entries
    ''' under DeleteGroupAbbrMsg.
    ''' </summary>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        '機能に対応していない場合、なにもしない
        If isSupportGroupAbbr() = False Then
            Return True
        End If

        Const TIME_OUT As Integer = 0
        Const RETRY_COUNT As Integer = 1000


        Dim TotalSequnceCount As Integer = 0
        Dim SequnceCount As Integer = 0
        Dim IsSuccess As Boolean = True

        Dim TestTarget As CAppReqSetPackageData
        TestTarget = New CAppReqSetPackageData

        '送信する添付ファイル名を取得
        Dim attachFileName As String = getAttachFileName("tmppkggd0")
        Dim ht As System.Collections.Hashtable
        ht = New System.Collections.Hashtable
        Dim fileidht As System.Collections.Hashtable
        fileidht = New System.Collections.Hashtable

        Try
            TestTarget.OperatorInfo.AuthKey = m_AuthKey
            TestTarget.LockKey = m_LockKey
            TestTarget.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            TestTarget.ReportInfo.Enable = CReportInfo.EnableEnum.On
            TestTarget.ReportInfo.Address = m_MyAddress
            TestTarget.ReportInfo.PortNo = m_CurrentCallbackPort
            TestTarget.Operation = CAppReqSetPackageData.OperationEnum.Delete
            TestTarget.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            TestTarget.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


            '一連のシーケンスごとにユニークな値を設定する
            m_FileID = m_FileID + 1
            ' Each call takes a new value from the shared m_FileID counter, so running the delete
            ' methods one after another gives each upload its own key in m_HashTableFileID.
            TestTarget.FileID = m_FileID
            '送信メッセージの生成
            Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(TestTarget, GetType(CAppReqSetPackageData), m_MessageNamespace)
            '添付ファイルを生成
            CMessageUtility.MakeGroupAbbrPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.GroupAbbrCollection, ht)
            '送信するデータが無い場合
            If ht Is Nothing OrElse ht.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", AppReqSetPackageData)
            m_Response = m_Req.Request("AppReqSetPackageData", TIME_OUT, RETRY_COUNT, AppReqSetPackageData, attachFileName, IsSuccess)
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", m_Response)
            fileidht.Add("DeleteGroupAbbrMsg", ht)
            m_HashTableFileID(m_FileID) = fileidht
            myLogger.log(attachFileName, "DeleteGroupAbbrByPackage_AttachmentFile", "")
            If (CMessageUtility.IsAck(m_Response, m_MessageNamespace) = True) Then
                log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If

            Return True
        Catch exp As Exception
            Return False
        Finally
            executedCount = SequnceCount
            If (System.IO.File.Exists(attachFileName)) Then
                Try
                    System.IO.File.Delete(attachFileName)
                Catch ex As Exception
                    ' 例外を無視する
                End Try
            End If
        End Try
    End Function
    ''' <summary>
    ''' Same sequence again for program keys. It reads ProgramKeyCollection, uses the tmppkgpd0
    ''' attachment name and stores the entries under DeleteProgramKeyMsg.
    ''' </summary>
    Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        '機能に対応していない場合、なにもしない
        If isSupportProgramKey() = False Then
            Return True
        End If

        Const TIME_OUT As Integer = 0
        Const RETRY_COUNT As Integer = 1000


        Dim TotalSequnceCount As Integer = 0
        Dim SequnceCount As Integer = 0
        Dim IsSuccess As Boolean = True

        Dim TestTarget As CAppReqSetPackageData
        TestTarget = New CAppReqSetPackageData

        '送信する添付ファイル名を取得
        Dim attachFileName As String = getAttachFileName("tmppkgpd0")
        Dim ht As System.Collections.Hashtable
        ht = New System.Collections.Hashtable
        Dim fileidht As System.Collections.Hashtable
        fileidht = New System.Collections.Hashtable

        Try
            TestTarget.OperatorInfo.AuthKey = m_AuthKey
            TestTarget.LockKey = m_LockKey
            TestTarget.RequestItem = CAppReqSetPackageData.RequestItemEnum.ProgramKey
            TestTarget.ReportInfo.Enable = CReportInfo.EnableEnum.On
            TestTarget.ReportInfo.Address = m_MyAddress
            TestTarget.ReportInfo.PortNo = m_CurrentCallbackPort
            TestTarget.Operation = CAppReqSetPackageData.OperationEnum.Delete
            TestTarget.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            TestTarget.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off


            '一連のシーケンスごとにユニークな値を設定する
            m_FileID = m_FileID + 1
            TestTarget.FileID = m_FileID
            '送信メッセージの生成
            Dim AppReqSetPackageData As String = CXmlSerializeUtility.GetSerializedXml(TestTarget, GetType(CAppReqSetPackageData), m_MessageNamespace)
            '添付ファイルを生成
            CMessageUtility.MakeProgramPackageDataForDelete(CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, CType(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString, m_ProductName, attachFileName, m_targetDevice.DeviceData.Address.ProgramKeyCollection, ht)
            '送信するデータが無い場合
            If ht Is Nothing OrElse ht.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteProgramKeyByPackage_In", AppReqSetPackageData)
            m_Response = m_Req.Request("AppReqSetPackageData", TIME_OUT, RETRY_COUNT, AppReqSetPackageData, attachFileName, IsSuccess)
            myLogger.XmlLog("DeleteProgramKeyByPackage_Out", m_Response)
            myLogger.log(attachFileName, "DeleteProgramKeyByPackage_AttachmentFile", "")
            fileidht.Add("DeleteProgramKeyMsg", ht)
            m_HashTableFileID(m_FileID) = fileidht
            If (CMessageUtility.IsAck(m_Response, m_MessageNamespace) = True) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKey"))
            Else
                m_Fault = CMessageUtility.GetFault(m_Response, m_MessageNamespace)
                ' Here the Fault is passed through GetOpenApiError after m_Fault is set and before
                ' the failure is logged.
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If

            Return True
        Catch exp As Exception
            Return False
        Finally
            executedCount = SequnceCount
            If (System.IO.File.Exists(attachFileName)) Then
                Try
                    System.IO.File.Delete(attachFileName)
                Catch ex As Exception
                    ' 例外を無視する
                End Try
            End If
        End Try
    End Function
#End Region


End Class
End Namespace

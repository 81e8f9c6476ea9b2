' Exchanges XML request messages with a target device through m_Req to read and write device
' settings, and sends package-data delete requests for Abbr, GroupAbbr and ProgramKey entries.
' Each request method builds its XML with m_AuthKey (and m_LockKey for writes), logs the request
' and reply through myLogger, and stores the raw reply in m_Response. On an ACK, read methods copy
' the parsed data into DeviceDataB02. Write and delete methods take their source data from
' DeviceData. On a NAck, the parsed fault goes into m_Fault, which CanContinueBoxChange later
' inspects. The package delete methods share a running m_FileID counter, record each sent FileID
' in m_HashTableFileID with the entries it covered, and delete their temporary attachment file in
' Finally.
Option Explicit On
Imports System.IO
Imports System.Net
Imports System.Text

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Member"

    ' ターゲットデバイスの現在のコールバックポート

    ' ターゲットデバイスのCDevice

    ' ターゲットデバイスから取得した設定のセットデータ前データ

    ' 設定を行う機器に対する設定データ（ターゲットデバイスに書き込むデータ）

    ' リクエスト

    ' レスポンス

    ' 認証キー文字列

    ' ロックキー

    ' OAPバージョン

    ' OAPバージョンに依存する名前空間

    ' エラー情報

    ' 自分自身（デバイス追加ツール)のデータフォルダ

    ' ロガー

    ' サポートするAPIのリスト

    ' XMLに付与するFileID
    ' 自分自身（デバイス追加ツール)のIPアドレス
    ' 自分自身（デバイス追加ツール)のプロダクト名
    ' XMLに付与するFileIDとそれに使ったレスポンスのHashTable
#End Region

#Region "Ex1"
    ''' <summary>
    ''' ネットワーク証明書検証の設定
    ''' </summary>
    ''' <returns>True/False</returns>
    Public Function WriteNetworkCertificateVerification() As Boolean
        ' validateFormat and instanceId stay 0 and are passed unchanged to m_Req.Request; this
        ' method never reads them afterwards.
        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0

        Try
            ' The certificate-verification fragment is built from DeviceData's network setting
            ' rather than DeviceDataB02, so DeviceData must hold the values to be written before
            ' this is called.
            Dim strInstance As String =
                Utility.CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)

            Dim strRequest As String = _
                String.Format("<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem>" & _
                              "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" & _
                              "{2}" & _
                              "</AppReqSetDeviceInfoDetail>", _
                              m_AuthKey, m_LockKey, strInstance)

            myLogger.XmlLog("WriteNetworkCertificateVerification_In", strRequest)
            Dim strResponse As String = m_Req.Request("AppReqSetDeviceInfoDetail", validateFormat, instanceId, strRequest)
            myLogger.XmlLog("WriteNetworkCertificateVerification_Out", strResponse)

            m_Response = strResponse


            ' Success is decided only by the ACK check; on success the response body is not parsed
            ' any further.
            Dim IsACK As Boolean = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)

            If IsACK = True Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                ' A failure while parsing the fault is swallowed here, so the method still logs
                ' the failure and returns False.
                Try
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try

                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
        Catch ex As Exception
            ' Any exception, including one from building the request or from m_Req, gives False
            ' and leaves m_Fault as an earlier call left it.
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "Ex2"




#End Region

#Region "Ex3"
#End Region

#Region "共通"

    ''' <summary>
    ''' 接続している機器の生体認証方式を取得する
    ''' </summary>
    ''' <param name="nSize">nSizeは生体認証バッファサイズ変数</param>
    ''' <returns>生体認証方式</returns>
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        ' Only reads the type already held in DeviceDataB02; no request is sent from here.
        Dim targetBioAuthType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType

        ' nSize is chosen together with the type: Au101 gives 376 and Au102 gives 536. Any other
        ' value, including Nothing or an empty string, is replaced by Au101 with 376, so callers
        ' always get one of the two known types.
        If (targetBioAuthType = "Au101") Then
            nSize = 376
        ElseIf (targetBioAuthType = "Au102") Then
            nSize = 536
        Else
            targetBioAuthType = "Au101"
            nSize = 376
        End If

        Return targetBioAuthType
    End Function

    ''' <summary>
    ''' エラーの様子
    ''' </summary>
    ''' <returns>True/False</returns>
    Public ReadOnly Property CanContinueBoxChange As Boolean
        Get
            'nameプロパティの 3プロパティに対し、
            '規定に従ってない値が設定された場合のエラー（Fault）応答では、
            'resultプロパティのerrorDetailsが "GeneralBreachPasswordRules"となる。
            Try
                '規定に従ってない場合
                If m_Fault IsNot Nothing AndAlso
                    m_Fault.detail IsNot Nothing AndAlso
                    m_Fault.detail.Result IsNot Nothing AndAlso
                    E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    ' Only this one error detail makes the property True. The Nothing checks above
                    ' stop at the first missing level of m_Fault, so a fault without a detail or
                    ' Result is simply False.
                    Return True
                End If
            Catch
            End Try

            ' No stored fault, a different fault, or an exception while reading it all give False.
            ' m_Fault holds whatever the most recent failing call stored, because the successful
            ' paths shown here never clear it.
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Shortens a name so that its Shift-JIS byte count is at most 20 without cutting a character
    ''' in half; Nothing or an empty string becomes "".
    ''' </summary>
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        'String empty can be set.(v4)
        If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
            Return ""
        End If

        ' Names of 20 bytes or fewer come back unchanged, for example 20 single-byte characters or
        ' 10 double-byte characters.
        Dim totalByteCount As Integer = Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName)
        If totalByteCount <= 20 Then Return BoxNameToUserName

        Dim currentValue As String
        Dim beforeValue As String = ""

        currentValue = ""
        Dim i As Integer = 0

        ' Characters are appended one at a time until the count reaches 20. For 21 single-byte
        ' characters the loop ends after 20 and returns them. If the prefix is 19 bytes and the
        ' next character takes two, the count would become 21, so the 19-byte prefix is returned
        ' instead.
        While Encoding.GetEncoding("SHIFT-JIS").GetByteCount(currentValue) < 20
            beforeValue = currentValue
            ' i cannot run past the end: the whole input is over 20 bytes, so the loop exits or
            ' returns before the last character is used up.
            currentValue = currentValue + BoxNameToUserName.Substring(i, 1)
            If Encoding.GetEncoding("SHIFT-JIS").GetByteCount(currentValue) > 20 Then
                Return beforeValue
            End If
            i = i + 1
        End While

        Return currentValue
    End Function

#End Region

#Region "Get Info"

    '機器からシステム接続設定を取得する
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
        ' Read requests carry only the AuthKey; no LockKey is needed here.
        Dim strRequest As String =
            String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", strRequest)
            Dim strResponse As String =
                m_Req.Request("AppReqGetDeviceInfoDetail", validateFormat, instanceId, strRequest)
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", strResponse)

            m_Response = strResponse

            Dim IsACK As Boolean = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)
            If IsACK = True Then
                ' On ACK the parsed values are written into DeviceDataB02's SystemConnection
                ' object in place; the Boolean result only reports success.
                Utility.CMessageUtility.SetSystemConnectionSetting(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
        Catch ex As Exception
            ' Exceptions, including one from parsing a fault, give False with no log entry and no
            ' change to LastError.
            Return False
        End Try

        Return True
    End Function

    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
        Dim IsACK As Boolean
        ' m_SupportApiList is read outside the Try, so a missing list raises to the caller. When
        ' the device lists AppReqGetWsdl, no request is sent and True is returned, leaving
        ' BmlinksSetting in DeviceDataB02 as it was.
        If Me.m_SupportApiList.Contains("AppReqGetWsdl") = True Then
            Return True 'Ex3機以降の場合
        Else
            Dim strRequest As String =
                String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                              m_AuthKey)

            Dim validateFormat As Integer = 0
            Dim instanceId As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", strRequest)

                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail",
                                                          validateFormat, instanceId, strRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", strResponse)
                m_Response = strResponse
                IsACK = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)
                If IsACK = True Then
                    ' The parsed values go into the BmlinksSetting object of DeviceDataB02's
                    ' network setting.
                    Utility.CMessageUtility.SetBmlinksSetting(strResponse, m_MessageNamespace,
                                                              m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
        Return True
    End Function

    Public Function GetDeviceInfoDetail_Ssdp() As Boolean
        ' Uses the same gate as the Bmlinks read: SsdpSetting is fetched only from devices that do
        ' not list AppReqGetWsdl.
        If Me.m_SupportApiList.Contains("AppReqGetWsdl") = True Then
            Return True 'Ex3機以降の場合
        Else
            Dim strRequest As String =
        String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
                      m_AuthKey)

            Dim validateFormat As Integer = 0
            Dim instanceId As Integer = 0

            Try
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", strRequest)

                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail",
                                                          validateFormat, instanceId, strRequest)
                myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", strResponse)

                m_Response = strResponse
                Dim IsACK As Boolean = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)
                If IsACK = True Then
                    ' The parsed values fill DeviceDataB02's SsdpSetting in place.
                    Utility.CMessageUtility.SetSsdpSetting(strResponse, m_MessageNamespace,
                                                           m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
        Return True
    End Function

    ''' <summary>
    ''' 箱を取得する。
    ''' </summary>
    ''' <returns>True/False</returns>
    Public Function GetBoxPermanentSetting() As Boolean

        ' In this permanent-setting request, RequestItem comes after OperatorInfo, the reverse of
        ' the detail requests above.
        Dim strRequest As String =
            String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", _
                          m_AuthKey)

        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0

        Try
            myLogger.XmlLog("GetBoxPermanentSetting_In", strRequest)

            Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting",
                                                      validateFormat, instanceId, strRequest)
            myLogger.XmlLog("GetBoxPermanentSetting_Out", strResponse)

            m_Response = strResponse
            Dim IsACK As Boolean = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)
            If IsACK = True Then
                ' An ACK whose body cannot be applied to the Box object still fails, but on that
                ' path nothing is logged and LastError is left unchanged.
                If Utility.CMessageUtility.SetBoxPermanentSetting(
                    strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) = False Then
                    Return False
                End If

                log("GetBoxPermanentSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxPermanentSetting", False)
                ' Only the NAck path sets LastError to GETCONFIG; an exception returns False with
                ' LastError as it was.
                LastError = ESDKLIBERROR.GETCONFIG

                Return False
            End If

        Catch ex As Exception
            log("GetBoxPermanentSetting", False)
            Return False
        End Try

        Return True
    End Function
#End Region

#Region "Write Setting"
    ''' <summary>
    ''' 箱を書き込む。
    ''' </summary>
    ''' <returns>True/False</returns>
    Public Function WriteBoxPermanentSetting() As Boolean
        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0

        ' With no Box object there is nothing to write, so this counts as success and no request
        ' goes out.
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
            Return True
        End If

        Try
            ' GetPermanentSettingBoxMessage turns the Box object into the XML fragment that is
            ' inserted at {2} below.
            Dim strInstance As String =
                Utility.CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

            ' Writes need m_LockKey as well as m_AuthKey. Both values, like the fragment, are
            ' inserted by String.Format without any XML escaping.
            Dim strRequest As String =
                String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem>" &
                                "<OperatorInfo>" &
                                "<AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>" &
                                "{2}" &
                                "</AppReqSetDevicePermanentSetting>",
                                m_AuthKey, m_LockKey, strInstance)

            myLogger.XmlLog("WriteBoxPermanentSetting_In", strRequest)

            Dim strResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting",
                                                      validateFormat, instanceId, strRequest)
            myLogger.XmlLog("WriteBoxPermanentSetting_Out", strResponse)

            m_Response = strResponse

            Dim IsACK As Boolean = Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace)

            If IsACK = True Then
                log("WriteBoxPermanentSetting", True)
            Else
                m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                GetOpenApiError()
                log("WriteBoxPermanentSetting", False)

                Return False
            End If
        Catch ex As Exception
            log("WriteBoxPermanentSetting", False)
            Return False
        End Try

        Return True
    End Function
#End Region

#Region "isModified"


    ''' <summary>
    ''' 永続設定 > 箱が変更されているかどうか。
    ''' </summary>
    ''' <returns>変更されている場合、True。</returns>
    Protected Function isModifiedBoxPermanentSetting() As Boolean
        ' What counts as a change is decided by CBox.Equals. The before box must not be Nothing or
        ' the call throws; a Nothing after box is simply passed to Equals.
        Dim before As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CBox
        before = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box

        Dim after As DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.CBox
        after = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

        Return Not before.Equals(after)
    End Function

#End Region

#Region "その他"
    Protected Function WsdlExtractZip() As Boolean

        ' The archive and its destination folder both sit under m_DataFolder, so the files are
        ' extracted next to the zip itself.
        Dim Filepath As String = m_DataFolder &
            "\Define\MnvZsPh10Plugin\WSDL\wsdl_zus.zip"
        Dim ExtractPath As String = m_DataFolder &
            "\Define\MnvZsPh10Plugin\WSDL"

        ' The result is True whenever this line returns; an exception from extraction is not
        ' caught here and reaches the caller.
        Utility.CZipUtility.ExtractZip(Filepath, ExtractPath)

        Return True
    End Function

    Protected Shared Function toIpAddress(ByVal source As String) As String
        Try

            ' Returns the text of the first address in the order Dns.GetHostAddresses gives. With
            ' both IPv4 and IPv6 records, either family may come first. An IP literal comes back
            ' as the same address.
            Dim addresses() As IPAddress = Dns.GetHostAddresses(source)
            If addresses Is Nothing OrElse addresses.Length = 0 Then
                Return source
            End If
            Return addresses(0).ToString()
        Catch e As Exception
            ' A failed lookup returns the input unchanged, so a caller cannot tell a failed lookup
            ' from an input that was already an address.
            Return source
        End Try
    End Function


#End Region

#Region "Set Monitor Data"

    '--CHG 2013/03/19 No.3400 仕切り線に対応-------------------------------------BEGIN
    ''' <summary>
    ''' DeleteAbbrByPackage 
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' Without Abbr support this returns True before the Try, so nothing is sent and
        ' executedCount is not assigned.
        If isSupportAbbr() = False Then
            Return True
        End If

        'リクエスト用変数
        Dim requestItem As Utility.Message.CAppReqSetPackageData
        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0
        Dim useZip As Boolean = True

        ' The package form of m_Req.Request takes requestCnt and timeout, plus the attachment path
        ' and useZip, instead of validateFormat and instanceId.
        Dim timeout As Integer = 1000
        Dim requestCnt As Integer = 0
        Dim responseCnt As Integer = 0
        Dim key As String
        Dim SetAbbrMsg As Hashtable
        Dim HashTableReference As Hashtable
        Dim sRequest As String
        Dim sResponse As String

        requestItem = New Utility.Message.CAppReqSetPackageData
        ' key is the path of the temporary attachment file; Finally deletes it whatever the
        ' outcome.
        key = getAttachFileName("tmppkgad0")
        SetAbbrMsg = New Hashtable
        HashTableReference = New Hashtable

        Try
            ' データパッケージXML作成
            requestItem.OperatorInfo.AuthKey = m_AuthKey
            requestItem.LockKey = m_LockKey
            requestItem.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
            ' The device is told to report back to m_MyAddress on m_CurrentCallbackPort for this
            ' package.
            requestItem.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            requestItem.ReportInfo.Address = m_MyAddress
            requestItem.ReportInfo.PortNo = m_CurrentCallbackPort
            requestItem.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            requestItem.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            requestItem.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is advanced before the package is built, so an ID is used up even when the
            ' method later returns early with nothing to delete. IDs stay unique but may have
            ' gaps; if m_FileID was 4, this request uses 5.
            m_FileID = m_FileID + 1
            requestItem.FileID = m_FileID

            ' The request XML is serialized before the attachment is built, so it carries only the
            ' header fields set above.
            sRequest = Utility.CXmlSerializeUtility.GetSerializedXml(requestItem, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            ' DirectCast needs m_OapVersion to be a Version; any other type throws
            ' InvalidCastException, which the Catch turns into False. The call writes the delete
            ' data for DeviceData's AbbrCollection to key and fills SetAbbrMsg.
            Utility.CMessageUtility.MakeAbbrPackageDataForDelete(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString,
                                                    m_ProductName, key, m_targetDevice.DeviceData.Address.AbbrCollection, SetAbbrMsg)
            ' An empty table means there are no entries to delete. The method returns True without
            ' contacting the device, and Finally still removes any file at key.
            If SetAbbrMsg Is Nothing OrElse SetAbbrMsg.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteAbbrByPackage_In", sRequest)
            '--ADD 2013/04/01 -------------------------------------------------BEGIN
            'データパッケージ要求
            sResponse = m_Req.Request("AppReqSetPackageData", requestCnt, timeout, sRequest, key, useZip)
            '--ADD 2013/04/01 -------------------------------------------------END
            m_Response = sResponse
            myLogger.XmlLog("DeleteAbbrByPackage_Out", sResponse)
            ' The entry table is filed under the current FileID after the request is sent but
            ' before the reply is judged, so a NAck still leaves its entry in m_HashTableFileID.
            ' Assigning through Item replaces an earlier entry with the same ID instead of
            ' throwing.
            HashTableReference.Add("DeleteAbbrMsg", SetAbbrMsg)
            m_HashTableFileID.Item(m_FileID) = HashTableReference

            myLogger.log(key, "DeleteAbbrByPackage_AttachmentFile", "")

            '結果判定
            If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("Abbr"))
            Else
                'NAckなら
                m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("Abbr"))
                Return False
            End If
            Return True

        Catch ex As Exception
            ' If Request throws, no entry is stored for this FileID, though the ID has already
            ' been used.
            Return False
        Finally
            ' executedCount is set from responseCnt on every exit from the Try, including
            ' exceptions and the early empty-table return.
            executedCount = responseCnt
            If System.IO.File.Exists(key) Then
                Try
                    System.IO.File.Delete(key)
                Catch ex As Exception

                End Try
            End If

        End Try

    End Function

    ''' <summary>
    ''' DeleteGroupAbbrByPackage
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' Follows the same flow as DeleteAbbrByPackage, but uses GroupAbbr entries, a tmppkggd0
        ' attachment name and the DeleteGroupAbbrMsg table key.
        If isSupportGroupAbbr() = False Then
            Return True
        End If
        'リクエスト用変数

        Dim requestItem As Utility.Message.CAppReqSetPackageData
        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0
        Dim useZip As Boolean = True

        Dim timeout As Integer = 1000
        Dim requestCnt As Integer = 0
        Dim responseCnt As Integer = 0
        Dim key As String
        Dim SetGroupAbbrMsg As Hashtable
        Dim HashTableReference As Hashtable
        Dim sRequest As String
        Dim sResponse As String

        requestItem = New Utility.Message.CAppReqSetPackageData
        key = getAttachFileName("tmppkggd0")
        SetGroupAbbrMsg = New Hashtable
        HashTableReference = New Hashtable

        Try
            ' データパッケージXML作成
            requestItem.OperatorInfo.AuthKey = m_AuthKey
            requestItem.LockKey = m_LockKey
            requestItem.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            requestItem.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            requestItem.ReportInfo.Address = m_MyAddress
            requestItem.ReportInfo.PortNo = m_CurrentCallbackPort
            requestItem.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            requestItem.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            requestItem.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' Shares m_FileID with the other package methods. When both are supported, running
            ' Abbr then GroupAbbr deletion gives consecutive IDs such as 5 and 6, whether or not
            ' either one has entries.
            m_FileID = m_FileID + 1
            requestItem.FileID = m_FileID

            sRequest = Utility.CXmlSerializeUtility.GetSerializedXml(requestItem, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            ' Entries come from DeviceData's GroupAbbrCollection and are written to the file at
            ' key.
            Utility.CMessageUtility.MakeGroupAbbrPackageDataForDelete(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString,
                                                    m_ProductName, key, m_targetDevice.DeviceData.Address.GroupAbbrCollection, SetGroupAbbrMsg)
            If SetGroupAbbrMsg Is Nothing OrElse SetGroupAbbrMsg.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", sRequest)
            '--ADD 2013/04/01 -------------------------------------------------BEGIN
            'データパッケージ要求
            sResponse = m_Req.Request("AppReqSetPackageData", requestCnt, timeout, sRequest, key, useZip)
            '--ADD 2013/04/01 -------------------------------------------------END
            m_Response = sResponse
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", sResponse)
            HashTableReference.Add("DeleteGroupAbbrMsg", SetGroupAbbrMsg)
            ' Stored before the ACK check, as in the Abbr variant, so the entry exists for both
            ' ACK and NAck replies.
            m_HashTableFileID.Item(m_FileID) = HashTableReference

            myLogger.log(key, "DeleteGroupAbbrByPackage_AttachmentFile", "")
            '結果判定
            If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("GroupAbbr"))

            Else
                'NAckなら
                m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' Runs for every exit after the support check, so the attachment never outlives the
            ' call unless the delete itself fails, which is ignored.
            executedCount = responseCnt
            If System.IO.File.Exists(key) Then
                Try
                    System.IO.File.Delete(key)
                Catch ex As Exception

                End Try
            End If

        End Try

    End Function

    '--CHG 2013/03/26 No.3480 仕切り線に対応 ---------------------------------START
    ''' <summary>
    ''' DeleteProgramKeyByPackage 
    ''' </summary>
    ''' <returns>True/False</returns>
    ''' <remarks></remarks>
    Public Function DeleteProgramKeyByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        ' ProgramKey variant of the same flow; unlike the other two, it also calls GetOpenApiError
        ' on a NAck.
        If isSupportProgramKey() = False Then
            Return True
        End If
        'リクエスト用変数
        Dim requestItem As Utility.Message.CAppReqSetPackageData
        Dim validateFormat As Integer = 0
        Dim instanceId As Integer = 0
        Dim useZip As Boolean = True

        Dim timeout As Integer = 1000
        Dim requestCnt As Integer = 0
        Dim responseCnt As Integer = 0
        Dim key As String
        Dim SetProgramKeyMsg As Hashtable
        Dim HashTableReference As Hashtable
        Dim sRequest As String
        Dim sResponse As String

        requestItem = New Utility.Message.CAppReqSetPackageData
        key = getAttachFileName("tmppkgpd0")
        SetProgramKeyMsg = New Hashtable
        HashTableReference = New Hashtable

        Try
            ' データパッケージXML作成
            requestItem.OperatorInfo.AuthKey = m_AuthKey
            requestItem.LockKey = m_LockKey
            requestItem.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.ProgramKey
            requestItem.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            requestItem.ReportInfo.Address = m_MyAddress
            requestItem.ReportInfo.PortNo = m_CurrentCallbackPort
            requestItem.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            requestItem.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            requestItem.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' Uses the same shared counter, so this ID follows any IDs the Abbr and GroupAbbr
            ' deletions used earlier in the session.
            m_FileID = m_FileID + 1
            requestItem.FileID = m_FileID

            sRequest = Utility.CXmlSerializeUtility.GetSerializedXml(requestItem, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            ' Entries come from DeviceData's ProgramKeyCollection, and the version is passed as
            ' Major and Minor strings, as in the other two variants.
            Utility.CMessageUtility.MakeProgramPackageDataForDelete(DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Major.ToString, DirectCast(m_OapVersion, DRADEVIO.OpenAPISDK.BaseLayer.DataModels.Version).Minor.ToString,
                                                    m_ProductName, key, m_targetDevice.DeviceData.Address.ProgramKeyCollection, SetProgramKeyMsg)
            If SetProgramKeyMsg Is Nothing OrElse SetProgramKeyMsg.Count = 0 Then
                Return True
            End If

            myLogger.XmlLog("DeleteProgramKeyByPackage_In", sRequest)
            '--ADD 2013/04/01 -------------------------------------------------BEGIN
            'データパッケージ要求
            sResponse = m_Req.Request("AppReqSetPackageData", requestCnt, timeout, sRequest, key, useZip)
            '--ADD 2013/04/01 -------------------------------------------------END
            m_Response = sResponse
            myLogger.XmlLog("DeleteProgramKeyByPackage_Out", sResponse)

            myLogger.log(key, "DeleteProgramKeyByPackage_AttachmentFile", "")
            ' Here the attachment is logged before the entry table is stored; this order has no
            ' effect on what m_HashTableFileID holds.
            HashTableReference.Add("DeleteProgramKeyMsg", SetProgramKeyMsg)
            m_HashTableFileID.Item(m_FileID) = HashTableReference

            '結果判定
            If Utility.CMessageUtility.IsAck(sResponse, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("ProgramKey"))
            Else
                'NAckなら
                m_Fault = Utility.CMessageUtility.GetFault(sResponse, m_MessageNamespace)
                GetOpenApiError()
                log("DeletePackageData", False, GetMessageResource("ProgramKey"))
                Return False
            End If
            Return True
        Catch ex As Exception
            Return False
        Finally
            ' As in the other variants, executedCount and the attachment cleanup are handled here,
            ' on both success and failure.
            executedCount = responseCnt
            If System.IO.File.Exists(key) Then
                Try
                    System.IO.File.Delete(key)
                Catch ex As Exception

                End Try
            End If

        End Try

    End Function
    '--CHG 2013/03/26 No.3480 仕切り線に対応 -----------------------------------END



#End Region

#Region "Nested"
#End Region
End Class
End Namespace

' Reads and writes device settings over an XML request/response channel, covering network detail
' items (Bmlinks, SSDP, 802.1x, certificate verification, system connection) and the Box permanent
' setting, plus bulk deletion of address book entries and groups through the package API. Every
' request method builds an XML string around m_AuthKey (and m_LockKey for writes), logs it, sends
' it through m_Req.Request, stores the raw reply in m_Response, and checks it with
' CMessageUtility.IsAck. Successful reads are parsed into the DeviceDataB02 admin-setting tree,
' while writes and package deletes serialize from DeviceData. A negative reply is stored in
' m_Fault, which CanContinueBoxChange later inspects, so the order of calls matters. Small helpers
' resolve host names, choose and extract a WSDL archive, pick a biometric device type, and trim
' Box names to a byte limit.
Imports DRADEVIO.bt.psa.v4.DataObjectV521.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.SdkLibV521.Logger
Imports DRADEVIO.bt.psa.v2.Plugin
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine
Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV521.ComSequence
  Partial Public MustInherit Class CSdkSequence

#Region "Protected Variable"

#End Region


    ''' <summary>
    ''' ネットワーク設定(Bmlinks)の情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
        ' If the device lists this API in m_SupportApiList, the method reports success without
        ' sending anything, and the stored Bmlinks setting stays as it was.
        Const APIVersion1_3_0 As String = "AppReqGetWsdl"
        If m_SupportApiList.Contains(APIVersion1_3_0) Then
            Return True
        End If

        Dim reqString As String = String.Format(
            "<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
            m_AuthKey
            )

        ' Both values are passed to m_Req.Request as arguments and are not read again by this
        ' method.
        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", resString)
            ' The raw reply is kept before the ack check, so callers can inspect m_Response after
            ' both success and failure.
            Me.m_Response = resString

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                ' This takes the network-setting node and the Bmlinks node that already hang off
                ' DeviceDataB02. SetBmlinksSetting fills the Bmlinks object from the reply, and
                ' the next line puts it back on its parent.
                Dim get_DeviceAdminSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting
                Dim get_DeviceAdminSettingNetwork As DataObjectV521.Device.AdminSetting.Network.CBmlinksSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting


                Utility.CMessageUtility.SetBmlinksSetting(resString, Me.m_MessageNamespace, get_DeviceAdminSettingNetwork)
                get_DeviceAdminSetting.BmlinksSetting = get_DeviceAdminSettingNetwork

            Else
                ' The fault is parsed into m_Fault and GetOpenApiError is called before returning
                ' False. A later CanContinueBoxChange depends on this stored fault.
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' ネットワーク設定(SSDP設定)の情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_Ssdp() As Boolean
        ' This uses the same skip rule as the Bmlinks read: when "AppReqGetWsdl" is in
        ' m_SupportApiList, True is returned with no request and no change to SsdpSetting.
        Const APIVersion1_3_0 As String = "AppReqGetWsdl"
        If m_SupportApiList.Contains(APIVersion1_3_0) Then
            Return True
        End If

        Dim reqString As String = String.Format(
            "<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
            m_AuthKey
            )

        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", resString)
            Me.m_Response = resString

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                Dim get_DeviceAdminSetting As DataObjectV521.Device.AdminSetting.CDeviceNetworkSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting
                Dim get_DeviceAdminSettingNetwork As DataObjectV521.Device.AdminSetting.Network.CSsdpSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting


                ' SetSsdpSetting fills the existing SsdpSetting object from the reply, which is
                ' then assigned back to the network-setting node.
                Utility.CMessageUtility.SetSsdpSetting(resString, Me.m_MessageNamespace, get_DeviceAdminSettingNetwork)
                get_DeviceAdminSetting.SsdpSetting = get_DeviceAdminSettingNetwork

            Else
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function


    ''' <summary>
    ''' ネットワーク設定(802.1x)の情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_Ieee8021x() As Boolean
        ' Unlike the Bmlinks and SSDP reads, this has no m_SupportApiList check, so the request is
        ' always sent.
        Dim reqString As String = String.Format(
            "<AppReqGetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
            m_AuthKey
            )

        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetDeviceInfoDetail_Ieee8021x_Out", resString)
            Me.m_Response = resString

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                Dim get_DeviceAdminSetting As CDeviceNetworkSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting

                ' Here the whole CDeviceNetworkSetting is passed to the parser, not a sub-object.
                ' The parser writes the 802.1x fields straight onto the network node, which is
                ' then assigned back to DeviceAdminSetting.
                Utility.CMessageUtility.SetIeee8021xSettingEnable(resString, Me.m_MessageNamespace, get_DeviceAdminSetting)
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting = get_DeviceAdminSetting

            Else
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

    ''' <summary>
    ''' ネットワーク設定(CertificateVerification)の情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks> 
    Public Function GetDeviceInfoDetail_CertificateVerification() As Boolean
        ' The steps are the same as the 802.1x read, but the Catch is empty and control falls
        ' through to the final Return False, so both results match.
        Dim reqString As String = String.Format(
             "<AppReqGetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>",
             m_AuthKey
             )

        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetDeviceInfoDetail_CertificateVerificationSetting_Out", resString)
            Me.m_Response = resString

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                Dim get_DeviceAdminSetting As CDeviceNetworkSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting

                ' The whole network-setting node is passed, and
                ' SetCertificateVerificationSettingEnable updates its certificate-verification
                ' fields in place.
                Utility.CMessageUtility.SetCertificateVerificationSettingEnable(resString, Me.m_MessageNamespace, get_DeviceAdminSetting)
                Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting = get_DeviceAdminSetting

            Else
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If
            Return True
        Catch ex As Exception
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ネットワーク設定(802.1x)設定を行う(書き込み)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkIeee8021x() As Boolean
        Dim get_reqString As String
        Dim reqString As String
        Dim resString As String
        Dim portNo = 0
        Dim tXMLSize = 0

        Try

            ' GetDeviceNetworkSetting_Ieee8021x returns an XML fragment that is inserted unchanged
            ' as the {2} placeholder after LockKey.
            get_reqString = _
                Utility.CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            reqString = String.Format( _
             "<AppReqSetDeviceInfoDetail><RequestItem>Ieee8021x</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
             m_AuthKey, m_LockKey _
             , get_reqString _
             )


            myLogger.XmlLog("WriteNetworkIeee8021x_In", reqString)
            resString = Me.m_Req.Request("AppReqSetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("WriteNetworkIeee8021x_Out", resString)

            ' m_Response is set before the ack test, so the raw reply is available to the caller
            ' whatever the outcome.
            m_Response = resString
            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then

                Me.log("WriteNetworkWindowsNetwork", True)

            Else
                ' Parsing the fault is wrapped in its own Try, so a reply that cannot be parsed
                ' still reaches the log call and returns False, rather than falling into the outer
                ' Catch.
                Try
                    Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                Me.log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Me.log("WriteNetworkWindowsNetwork", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' ネットワーク設定(CertificateVerification)設定を行う(書き込み)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteNetworkCertificateVerification() As Boolean
        Dim get_reqString As String
        Dim reqString As String
        Dim resString As String
        Dim portNo = 0
        Dim tXMLSize = 0

        Try

            ' The certificate-verification fragment is built from DeviceData's network setting and
            ' inserted after LockKey, as in the 802.1x write.
            get_reqString = _
                Utility.CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            reqString = String.Format( _
             "<AppReqSetDeviceInfoDetail><RequestItem>CertificateVerification</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDeviceInfoDetail>", _
             m_AuthKey, m_LockKey _
             , get_reqString _
             )


            myLogger.XmlLog("WriteNetworkCertificateVerification_In", reqString)
            resString = Me.m_Req.Request("AppReqSetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("WriteNetworkCertificateVerification_Out", resString)

            m_Response = resString
            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then

                Me.log("WriteNetworkWindowsNetwork", True)

            Else
                ' A fault that cannot be parsed is ignored here, so failure is still logged and
                ' False is returned.
                Try
                    Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception

                End Try
                Me.log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            Me.log("WriteNetworkWindowsNetwork", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 生体認証装置の種類とデータサイズを取得する
    ''' </summary>
    ''' <param name="nSize">データサイズ</param>
    ''' <returns>生体認証装置の種類</returns>
    ''' <remarks></remarks>
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        ' The size is chosen from the configured device type. For example, "Au102" gives nSize
        ' 536. "Au101", any other string, and Nothing all fall to "Au101" with nSize 376, so the
        ' caller always gets one of these two pairs.
        Dim authType As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        If authType = "Au101" Then
            nSize = 376
        ElseIf authType = "Au102" Then
            nSize = 536
        Else
            authType = "Au101"
            nSize = 376
        End If
        Return authType
    End Function

    ''' <summary>
    ''' パスワードルール違反の場合はBox設定変更を続行できる
    ''' </summary>
    ''' <value></value>
    ''' <returns>True:続行可 /False:続行不可</returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CanContinueBoxChange As Boolean
        Get
            ' This returns True only when a stored fault has a detail, a Result, and ErrorDetails
            ' equal to E_GENERALBREACHPASSWORDRULES. A missing part of that chain, or any
            ' exception, gives False.
            Try
                ' m_Fault comes from the most recent negative reply, and successful calls in this
                ' file do not clear it, so the answer can reflect an earlier failed request.
                If m_Fault IsNot Nothing AndAlso m_Fault.detail IsNot Nothing AndAlso m_Fault.detail.Result IsNot Nothing AndAlso E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                    Return True
                End If
            Catch ex As Exception
            End Try
            Return False
        End Get
    End Property

    ''' <summary>
    ''' システムコネクションの情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean

        ' There is no support-list check here. The request is always sent, and the reply is parsed
        ' into DeviceDetailInfo rather than NetworkSetting.
        Dim reqString As String = String.Format( _
            "<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", _
            m_AuthKey _
            )

        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDeviceInfoDetail", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", resString)
            Me.m_Response = resString
            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then

                Dim get_DeviceAdminSetting As DataObjectV521.Device.AdminSetting.CDeviceDetailInfo = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo

                Dim get_DeviceAdminSettingSystemConnection As DataObjectV521.Device.AdminSetting.DetailInfo.CSystemConnection _
                    = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection

                ' SetSystemConnectionSetting fills the existing SystemConnection object, which is
                ' then assigned back to DeviceDetailInfo.
                Utility.CMessageUtility.SetSystemConnectionSetting(resString, Me.m_MessageNamespace, get_DeviceAdminSettingSystemConnection)
                get_DeviceAdminSetting.SystemConnection = get_DeviceAdminSettingSystemConnection

            Else
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As Exception

            Return False
        End Try

    End Function

#Region "BoxSetting"

    ''' <summary>
    ''' 永久設定の情報を取得する
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function GetBoxPermanentSetting() As Boolean

        ' Unlike the detail-info requests, this message uses AppReqGetDevicePermanentSetting and
        ' puts OperatorInfo before RequestItem.
        Dim reqString As String = String.Format( _
            "<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", _
            m_AuthKey _
            )


        Dim portNo = 0
        Dim tXMLSize = 0

        Dim resString As String

        Try
            myLogger.XmlLog("GetBoxPermanentSetting_In", reqString)
            resString = Me.m_Req.Request("AppReqGetDevicePermanentSetting", portNo, tXMLSize, reqString)
            myLogger.XmlLog("GetBoxPermanentSetting_Out", resString)
            Me.m_Response = resString
            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then

                Dim get_Setting As DataObjectV521.Device.AdminSetting.CDevicePermanentSetting = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting
                Dim get_PermanentBox As Permanent.CBox = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box

                ' The parsed Box is assigned back even when SetBoxPermanentSetting reports False.
                ' A partly filled Box can therefore stay in DeviceDataB02 while the method returns
                ' False, without a log entry or a LastError value.
                Dim isSet As Boolean = Utility.CMessageUtility.SetBoxPermanentSetting(resString, Me.m_MessageNamespace, get_PermanentBox)
                get_Setting.Box = get_PermanentBox

                If (isSet = False) Then
                    Return False
                End If

                log("GetBoxPermanentSetting", True)

            Else
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxPermanentSetting", False)
                ' LastError is set to GETCONFIG only on a negative reply. Parse failures and
                ' exceptions leave LastError unchanged.
                Me.LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            Return True
        Catch ex As Exception
            log("GetBoxPermanentSetting", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Box設定(書き込み)
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteBoxPermanentSetting() As Boolean
        Dim reqString As String
        Dim resString As String
        Dim portNo = 0
        Dim tXMLSize = 0
        ' When DeviceData has no Box, there is nothing to send, and the write counts as successful
        ' without a request.
        If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing) Then
            Return True
        End If

        Try

            ' GetPermanentSettingBoxMessage serializes the Box into an XML fragment, which follows
            ' LockKey in the request.
            Dim xmlString As String _
                = Utility.CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

            reqString = String.Format(
              "<AppReqSetDevicePermanentSetting><RequestItem>Box</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
              m_AuthKey, m_LockKey, xmlString)


            myLogger.XmlLog("WriteBoxPermanentSetting_In", reqString)

            resString = Me.m_Req.Request("AppReqSetDevicePermanentSetting", portNo, tXMLSize, reqString)

            myLogger.XmlLog("WriteBoxPermanentSetting_Out", resString)

            m_Response = resString
            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then

                Me.log("WriteBoxPermanentSetting", True)

            Else
                ' The fault is stored for CanContinueBoxChange. A password-rule breach here can
                ' let the caller continue with the Box change.
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                GetOpenApiError()
                Me.log("WriteBoxPermanentSetting", False)

                Return False

            End If
            Return True
        Catch ex As Exception
            Me.log("WriteBoxPermanentSetting", False)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' 複合機に設定された値が設定変更後と異なっているか
    ''' </summary>
    ''' <returns>True:異なっている /False:異なっていない</returns>
    ''' <remarks></remarks>
    Protected Function isModifiedBoxPermanentSetting() As Boolean
        ' Both snapshots must already be loaded. Equals is called on beforeBox, so a Nothing value
        ' there raises an exception instead of returning a result.
        Dim beforeBox As Permanent.CBox = Me.m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
        Dim afterBox As Permanent.CBox = Me.m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box

        ' The result depends on how CBox implements Equals. If it is not overridden, two separate
        ' instances compare as different even when their contents match.
        Dim isModified As Boolean = Not beforeBox.Equals(afterBox)

        Return isModified
    End Function

#End Region
    ''' <summary>
    ''' WSDLファイル解凍
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Function WsdlExtractZip() As Boolean


        ' The table is copied into an ArrayList and sorted. Sorting does not change what Contains
        ' finds, because Contains still does a linear search.
        Dim sysOID As ArrayList = New ArrayList
        sysOID.AddRange(TargetSysOIDTable)
        sysOID.Sort()
        Dim zipfilepath As String
        If (sysOID.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2))) Then
            zipfilepath = m_DataFolder + "\Define\BrateRix\WSDL\wsdl_midevan.zip"
        Else
            zipfilepath = m_DataFolder + "\Define\BrateRix\WSDL\wsdl_Mn2Zmlk.zip"


        End If
        ' Both archive choices are extracted into the same WSDL folder. Exceptions from the
        ' extraction propagate, because the method has no Try and returns True only when it gets
        ' this far.
        Utility.CZipUtility.ExtractZip( _
        zipfilepath, _
        Me.m_DataFolder + "\Define\BrateRix\WSDL")
        Return True
    End Function

    ''' <summary>
    ''' ホスト名からIPアドレスを取得する
    ''' </summary>
    ''' <param name="source">IPアドレスに変換する元データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Shared Function toIpAddress(ByVal source As String) As String

        Try
            ' GetHostAddresses also accepts a literal address string and returns it parsed, so an
            ' IP passed in comes back in normalized form.
            Dim addr As System.Net.IPAddress() = System.Net.Dns.GetHostAddresses(source)

            ' Only the first resolved address is used. An empty result or any resolution error
            ' returns the input unchanged, so the caller always gets a non-Nothing value when it
            ' passes one in.
            If addr Is Nothing OrElse addr.Length = 0 Then
                Return source
            Else
                Return addr(0).ToString()
            End If

        Catch ex As Exception
            Return source

        End Try

    End Function

    ''' <summary>
    ''' Boxのアクセス権についてBOX名からユーザ名を取得します。
    ''' BOX名からユーザ名を取り出すのは半玉、全玉ということで
    ''' PSCにて英数字から切り出すこととする
    ''' </summary>
    ''' <param name="BoxNameToUserName">アクセス権付与者</param>
    ''' <returns>ユーザ名</returns>
    ''' <remarks></remarks>
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        ' Nothing or an empty string gives "", so callers never receive Nothing.
        If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
            Return ""
        End If
        ' Lengths are measured in Shift-JIS bytes, where a full-width character counts as two.
        ' Names of 20 bytes or less are returned unchanged.
        If (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName)) <= 20 Then
            Return BoxNameToUserName
        Else
            'return で、ループを抜けるため無限ループの心配はない
            Dim beforUserName As String = ""
            Dim userName As String = ""
            Dim point As Integer = 0
            ' Characters are added one at a time while the prefix is under 20 bytes. For example,
            ' 25 ASCII letters stop at exactly 20 bytes and return 20 letters. A 19-byte prefix
            ' followed by a two-byte character would reach 21, so the 19-byte prefix is returned
            ' instead. A character is never split.
            Do While (System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(userName)) < 20
                beforUserName = userName
                userName = userName + BoxNameToUserName.Substring(point, 1)
                If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(userName) > 20 Then
                    Return beforUserName
                End If
                point = point + 1

            Loop
            Return userName

        End If

    End Function

#Region "所有型デバイスアドミン アドレス帳共通処理"

    ''' <summary>
    ''' アドレス帳一括削除（PackageAPI）
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean

        'サポートしていなかったら終了
        If Not isSupportAbbr() Then
            Return True
        End If

        Dim requestItemObject As Utility.Message.CAppReqSetPackageData
        Dim reqString As String
        Dim resString As String
        Dim portNo As Integer = 0
        Dim maxSize As Integer = 1000

        Dim totalCount As Integer = 0                           '総カウント
        Dim totalExecutedCount As Integer = 0                   '総登録件数            
        Dim isFirst As Boolean = True


        ' getAttachFileName provides a temporary CSV path, which the Finally block deletes on
        ' every exit path, including the early return when there is nothing to delete.
        requestItemObject = New Utility.Message.CAppReqSetPackageData
        Dim attachmentFileName As String = getAttachFileName("tmppkgad0")
        Dim attachFileMsg As Hashtable = New Hashtable
        Dim idMsg As Hashtable = New Hashtable


        Try

            requestItemObject.OperatorInfo.AuthKey = Me.m_AuthKey

            requestItemObject.LockKey = Me.m_LockKey


            '-------------------------------------------
            'PackageAPI
            '-------------------------------------------
            requestItemObject.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.Abbr
            ' Reporting is turned on with this client's address and callback port. The device is
            ' asked to report back to m_MyAddress on m_CurrentCallbackPort.
            requestItemObject.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            requestItemObject.ReportInfo.Address = Me.m_MyAddress
            requestItemObject.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            requestItemObject.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            requestItemObject.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            requestItemObject.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            ' m_FileID is incremented before the request is built, so each package call gets a new
            ' FileID. This happens even when the method returns early because there is nothing to
            ' delete.
            Me.m_FileID += 1
            requestItemObject.FileID = Me.m_FileID
            reqString = Utility.CXmlSerializeUtility.GetSerializedXml(requestItemObject, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            '削除対象アドレス帳情報を構築
            Utility.CMessageUtility.MakeAbbrPackageDataForDelete(CType(m_OapVersion, DataModels.Version).Major.ToString(), CType(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, Me.m_targetDevice.DeviceData.Address.AbbrCollection, attachFileMsg)

            '削除対象が0件なら次の処理へ
            If attachFileMsg Is Nothing OrElse attachFileMsg.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteAbbrByPackage_In", reqString)
            ' This overload sends the serialized request together with the attachment file.
            ' maxSize is 1000, and isFirst is True.
            resString = Me.m_Req.Request("AppReqSetPackageData", portNo, maxSize, reqString, attachmentFileName, isFirst)
            m_Response = resString
            myLogger.XmlLog("DeleteAbbrByPackage_Out", resString)

            ' attachFileMsg is stored under the current FileID in m_HashTableFileID whether or not
            ' the reply is an ack, and it replaces any entry already there for that ID.
            idMsg.Add("DeleteAbbrMsg", attachFileMsg)
            Me.m_HashTableFileID.Item(Me.m_FileID) = idMsg
            myLogger.log(attachmentFileName, "DeleteAbbrByPackage_AttachmentFile", "")

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                Me.log("DeletePackageData", True, Me.GetMessageResource("Abbr"))
            Else
                ' Unlike the setting reads and writes above, this failure path stores the fault
                ' but does not call GetOpenApiError.
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                Me.log("DeletePackageData", False, Me.GetMessageResource("Abbr"))
                Return False
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' executedCount is assigned from totalCount in Finally, so the ByRef argument is set
            ' on every exit path.
            executedCount = totalCount
            If System.IO.File.Exists(attachmentFileName) Then
                Try
                    ' Errors from deleting the temporary file are swallowed, so cleanup cannot
                    ' change the method's result.
                    System.IO.File.Delete(attachmentFileName)
                Catch ex As Exception
                End Try
            End If
        End Try

    End Function

    ''' <summary>
    ''' アドレス帳グループ一括削除（PackageAPI）
    ''' </summary>
    ''' <returns>True:成功 /False:失敗(その他のエラー)</returns>
    ''' <remarks></remarks>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        'サポートしていなかったら終了
        If Not isSupportGroupAbbr() Then
            Return True
        End If


        Dim requestItemObject As Utility.Message.CAppReqSetPackageData
        Dim reqString As String
        Dim resString As String
        Dim portNo As Integer = 0
        Dim maxSize As Integer = 1000
        Dim totalCount As Integer = 0                           '総カウント
        Dim totalExecutedCount As Integer = 0                   '総登録件数            
        Dim isFirst As Boolean = True


        requestItemObject = New Utility.Message.CAppReqSetPackageData

        ' This uses a separate temporary-file prefix from the address-book delete. The file is
        ' removed in Finally on every exit.
        Dim attachmentFileName As String = getAttachFileName("tmppkggd0")
        Dim attachFileMsg As Hashtable = New Hashtable
        Dim idMsg As Hashtable = New Hashtable
        Try
            requestItemObject.OperatorInfo.AuthKey = Me.m_AuthKey
            requestItemObject.LockKey = Me.m_LockKey



            '-------------------------------------------
            'PackageAPI
            '-------------------------------------------
            requestItemObject.RequestItem = Utility.Message.CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            requestItemObject.ReportInfo.Enable = Utility.Message.CReportInfo.EnableEnum.On
            requestItemObject.ReportInfo.Address = Me.m_MyAddress
            requestItemObject.ReportInfo.PortNo = Me.m_CurrentCallbackPort
            requestItemObject.Operation = Utility.Message.CAppReqSetPackageData.OperationEnum.Delete
            requestItemObject.FileFormat = Utility.Message.CAppReqSetPackageData.FileFormatEnum.Csv
            requestItemObject.StartFlag = Utility.Message.CAppReqSetPackageData.StartFlagEnum.Off
            Me.m_FileID += 1
            requestItemObject.FileID = Me.m_FileID
            ' The request is serialized before the delete data is built, so the FileID already
            ' sits in reqString even when the method returns early below.
            reqString = Utility.CXmlSerializeUtility.GetSerializedXml(requestItemObject, GetType(Utility.Message.CAppReqSetPackageData), m_MessageNamespace)

            '削除対象アドレス帳グループ情報を構築
            Utility.CMessageUtility.MakeGroupAbbrPackageDataForDelete(CType(m_OapVersion, DataModels.Version).Major.ToString(), CType(m_OapVersion, DataModels.Version).Minor.ToString(), m_ProductName, attachmentFileName, Me.m_targetDevice.DeviceData.Address.GroupAbbrCollection, attachFileMsg)

            '削除対象が0件なら次の処理へ
            If attachFileMsg Is Nothing OrElse attachFileMsg.Count = 0 Then
                Return True
            End If
            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", reqString)
            resString = Me.m_Req.Request("AppReqSetPackageData", portNo, maxSize, reqString, attachmentFileName, isFirst)
            m_Response = resString
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", resString)

            ' The group delete data is kept under "DeleteGroupAbbrMsg" for the current FileID,
            ' whether the device accepted the request or not.
            idMsg.Add("DeleteGroupAbbrMsg", attachFileMsg)
            Me.m_HashTableFileID.Item(Me.m_FileID) = idMsg
            myLogger.log(attachmentFileName, "DeleteGroupAbbrByPackage_AttachmentFile", "")

            If Utility.CMessageUtility.IsAck(resString, Me.m_MessageNamespace) Then
                Me.log("DeletePackageData", True, Me.GetMessageResource("GroupAbbr"))
            Else
                ' The fault goes to m_Fault and a failure is logged with the GroupAbbr resource
                ' text. GetOpenApiError is not called on this path.
                Me.m_Fault = Utility.CMessageUtility.GetFault(resString, Me.m_MessageNamespace)
                Me.log("DeletePackageData", False, Me.GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True

        Catch ex As Exception
            Return False
        Finally
            ' As in the address-book delete, the ByRef count is assigned and the attachment
            ' removed however the method exits.
            executedCount = totalCount
            If System.IO.File.Exists(attachmentFileName) Then
                Try
                    System.IO.File.Delete(attachmentFileName)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function

#End Region


  End Class


End Namespace

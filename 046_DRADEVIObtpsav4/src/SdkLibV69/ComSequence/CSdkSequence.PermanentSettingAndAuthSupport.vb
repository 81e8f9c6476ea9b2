' Reads and writes a device's permanent settings by sending XML requests through m_Req. Each
' method builds a request body carrying m_AuthKey (write requests also carry m_LockKey), logs the
' request and the reply through myLogger.XmlLog, stores the raw reply in m_Response, and branches
' on CMessageUtility.IsAck. Write methods serialize settings taken from m_targetDevice.DeviceData.
' Read methods pass an acknowledged reply to a CMessageUtility Set routine, which fills the
' matching part of m_targetDevice.DeviceDataB02. On a fault reply, m_Fault is replaced and
' GetOpenApiError is called before the outcome is logged. The protected helpers at the end answer
' authentication capability questions from DeviceDataB02, so their answers reflect whatever was
' last stored there.
Option Strict On
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.DataObjectV69
Imports DRADEVIO.bt.psa.v4.SdkLibV69.Logger

Namespace SdkLibV69.ComSequence
    Partial Public MustInherit Class CSdkSequence


        'エラー情報のログ必要？Logger経由で出力してみる


#Region "GetDevicePermanentSetting"
        ''' <summary>
        ''' Sends the authentication device part of m_targetDevice.DeviceData to the device. It
        ''' returns True in three cases: when there is nothing to send, on an ACK, and on one
        ''' specific accepted fault. Any other fault, or any exception, gives False.
        ''' </summary>
        Public Function WriteDevicePermanentSetting_AuthDevice() As Boolean
            Dim i As Integer = 0
            ' Both locals are passed unchanged to m_Req.Request. This method passes 0 as the
            ' timeout argument, while both WriteAuthentication overloads pass 1000.
            Dim timeout As Integer = 0

            Try
                ' When AuthDataType is None, the method returns before any request is built.
                ' m_Response and m_Fault then still hold the values from whatever call came
                ' before.
                If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType = DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum.None Then
                    Return True
                End If
                Dim body As String = Utility.CMessageUtility.GetAuthDeviceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting, Me.m_MessageNamespace)
                Dim MessageBody As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>AuthDevice</RequestItem>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, body)
                Me.myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("WriteDevicePermanentSetting_AuthDevice_Out", RetBody)
                ' m_Response is overwritten on every call that reaches the device, so callers must
                ' read it before issuing the next request.
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("WriteAuthDeviceSetting", True)
                Else
                    ' The parsed fault replaces m_Fault before GetOpenApiError runs. Every fault
                    ' branch in this file follows this same order.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteAuthDeviceSetting", False)
                    ' String.Equals is an exact, case-sensitive comparison, so any change in the
                    ' device's wording makes this fault fail the method. If m_Fault.detail or its
                    ' Result is Nothing, the resulting NullReferenceException lands in the Catch
                    ' block and the method returns False.
                    If "CardType can be only updatable by ConfigFile".Equals(Me.m_Fault.detail.Result.ErrorDescription) = True Then
                        '送信できない項目がある場合もACK扱いとする
                    Else
                        Return False
                    End If


                End If
            Catch ex As Exception
                Me.log("WriteAuthDeviceSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Writes the authentication setting from m_targetDevice.DeviceData. The third argument of
        ''' GetAuthSettingMessage comes from the device's own IsAllowIPFilterSetting support flag.
        ''' Unlike the overload below, its Catch returns False without writing a failure log entry.
        ''' </summary>
        Public Function WriteAuthentication() As Boolean
            Dim i As Integer = 0
            Dim timeout As Integer = 1000
            Dim AuthSetting As DataObjectV69.Device.UserAuth.CAuthSetting
            Try
                AuthSetting = m_targetDevice.DeviceData.Authentication.AuthSetting
                Dim IsSetIpfilterToThisDevice As Boolean = m_targetDevice.DeviceData.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsAllowIPFilterSetting
                Dim body As String = Utility.CMessageUtility.GetAuthSettingMessage(AuthSetting, Me.m_MessageNamespace, IsSetIpfilterToThisDevice)

                ' In this request RequestItem comes first, followed by OperatorInfo and LockKey,
                ' and then the serialized setting.
                Dim MessageBody As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, body)
                Me.myLogger.XmlLog("WriteAuthentication_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("WriteAuthentication_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Same request as the parameterless overload, but with two inputs supplied by the caller:
        ''' the device whose AuthSetting is serialized, and the flag passed as
        ''' GetAuthSettingMessage's third argument. The distinct XmlLog tags let logs show which
        ''' overload ran. An exception is logged as a failure before False is returned.
        ''' </summary>
        Public Function WriteAuthentication(_Device As CDevice, ByVal CanNoAuthPrintFilter As Boolean) As Boolean
            Dim i As Integer = 0
            Dim timeout As Integer = 1000
            Dim AuthSetting As DataObjectV69.Device.UserAuth.CAuthSetting
            Try
                AuthSetting = _Device.DeviceData.Authentication.AuthSetting
                Dim body As String = Utility.CMessageUtility.GetAuthSettingMessage(AuthSetting, Me.m_MessageNamespace, CanNoAuthPrintFilter)
                Dim MessageBody As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Authentication</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", Me.m_AuthKey, Me.m_LockKey, body)
                Me.myLogger.XmlLog("WriteAuthentication_with_AuthSetting_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqSetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("WriteAuthentication_with_AuthSetting_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("SetAuthPermanentSetting", True)
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("SetAuthPermanentSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("SetAuthPermanentSetting", False)
                Return False
            End Try
            Return True
        End Function


#End Region

#Region "GetDevicePermanentSetting_Tsi"
        ''' <summary>
        ''' Reads the Tsi item into DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi. Read
        ''' requests carry only the auth key, with no lock key. On an ACK the success log is written
        ''' before SetTsi runs, so a reply that SetTsi rejects returns False after a success entry.
        ''' This method leaves LastError alone on a fault.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Tsi() As Boolean
            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Tsi</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0
            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Tsi_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Tsi_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetTsiSetting", True)
                    ' SetTsi receives the target object itself and fills it from the reply. Its
                    ' False result is the only thing that reports a parse failure here.
                    If Utility.CMessageUtility.SetTsi(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetTsiSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetTsiSetting", False)
                Return False
            End Try
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Reads the Scan item into DeviceDataB02's PermanentSetting.Scan. The flow matches the Tsi
        ''' read, except that a fault reply also sets LastError.
        ''' </summary>
        Public Function GetDevicePermanentSetting_Scan() As Boolean
            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Scan</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Scan_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Scan_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetScanSetting", True)
                    If Utility.CMessageUtility.SetScan(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetScanSetting", False)
                    ' LastError is set only on the fault path. A SetScan failure or an exception
                    ' also returns False but leaves LastError as it was.
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetScanSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Requests stamp file entries with AppReqGetFileInfo instead of a permanent-setting
        ''' request. The resulting file list is stored in DeviceDataB02's
        ''' PermanentSetting.FileListStamp.
        ''' </summary>
        Public Function GetDevicePermanentSetting_FileListStamp() As Boolean
            ' These two locals are formatted into OffsetRange, so the body contains
            ' <Start>1</Start><Length>8</Length>. Changing either one changes the requested range
            ' directly.
            Dim IItemNum_Stamp As Integer = 1
            Dim IItemNum_Stamp_Max As Integer = 8
            Dim MessageBody As String = String.Format("<AppReqGetFileInfo><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Stamp</RequestItem><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></AppReqGetFileInfo>", Me.m_AuthKey, IItemNum_Stamp, IItemNum_Stamp_Max)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetFileInfo", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_FileListStamp_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetFileInfStamp", True)
                    ' SetFileListStamp receives the target collection owner and fills it from the
                    ' reply. A False result fails the call even though success was already logged.
                    If Utility.CMessageUtility.SetFileListStamp(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.FileListStamp) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFileInfStamp", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetFileInfStamp", False)
                Return False
            End Try
            Return True
        End Function
#Region "GetDevicePermanentSetting_Fax"
        ''' <summary>
        ''' 機種依存のファクス機能のパーマ設定取得シーケンス
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Fax() As Boolean
            ' Reads the Fax item into DeviceDataB02's PermanentSetting.Fax. A fault reply sets
            ' LastError to GET_OPTION, as the Scan and CommonPaperHandling reads also do.
            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Fax</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Fax_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_Fax_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetFaxSetting", True)
                    'ファクスにはデータ保存してみる
                    If Utility.CMessageUtility.SetFax(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Fax) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function
#End Region

        ''' <summary>
        ''' Reads the CommonPaperHandling item into DeviceDataB02's
        ''' PermanentSetting.CommonPaperHandling, following the same ACK, parse and fault pattern as
        ''' the Fax read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_CommonPaperHandling() As Boolean

            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>CommonPaperHandling</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_CommonPaperHandling_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetCommonPaperHandlingSetting", True)
                    If Utility.CMessageUtility.SetCommonPaperHandling(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.CommonPaperHandling) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetCommonPaperHandlingSetting", False)
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetCommonPaperHandlingSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reads the item named HeaderFooter in the request and stores it in
        ''' PermanentSetting.HeaderFooterInf. It then passes the stored data and the address program
        ''' key collection to CheckHeaderHooterEnable.
        ''' </summary>
        Public Function GetDevicePermanentSetting_HeaderFooterInf() As Boolean

            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>HeaderFooter</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_HeaderFooterInf_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetHeaderFooterInf", True)
                    If Utility.CMessageUtility.SetHeaderFooterInf(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf) = False Then
                        Return False
                    End If
                    ' Runs only after SetHeaderFooterInf succeeds. It works with
                    ' ProgramKeyCollection as that collection stands in DeviceDataB02 at this
                    ' moment, so its outcome depends on what was loaded there earlier.
                    Utility.CMessageUtility.CheckHeaderHooterEnable(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.HeaderFooterInf, Me.m_targetDevice.DeviceDataB02.Address.ProgramKeyCollection)
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetHeaderFooterInf", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetHeaderFooterInf", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' ネットワークファククスの取得
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_NetworkFax() As Boolean
            ' Reads the NetworkFax item into PermanentSetting.NetworkFaxPermanentInf and copies
            ' two fax-type flags into SupportFunction. It shares the GetFaxSetting log tag with
            ' the Fax and IFax reads, so log entries alone do not tell them apart.
            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>NetworkFax</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_NetworkFax_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetFaxSetting", True)
                    'ファクスにはデータ保存してみる
                    If Utility.CMessageUtility.SetNetworkFax(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf) = False Then
                        Return False
                    End If

                    ' This If/Else is plain assignment of the reply's flag. For example, a reply
                    ' with IsFaxTypeIPAddressFax False sets IsSupportIpAddressFax to False,
                    ' overwriting any earlier value. On a fault the flags are not touched at all.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeIPAddressFax = True Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIpAddressFax = False
                    End If

                    ' The SIP fax flag is copied in the same way, into IsSupportSipAdapter.
                    If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.NetworkFaxPermanentInf.NetworkFaxSetting.IsFaxTypeSipFax = True Then
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = True
                    Else
                        Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportSipAdapter = False
                    End If

                Else
                    ' Even though the method returns True below, m_Fault and m_Response still hold
                    ' this fault. A caller that sees True cannot rely on those fields being clear.
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    'ne_fax機能はオプションのため、未インストールの場合はエラーとする……としていたがIFAXに合わせて、オプションが無ければ処理成功とする
                    Return True
                End If
            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' Reads the Ifax item into PermanentSetting.Ifax. A fault reply returns False, unlike the
        ''' NetworkFax read.
        ''' </summary>
        Public Function GetDevicePermanentSetting_IFax() As Boolean
            'Ifaxをサポートしていない場合は何もせず処理成功
            If Me.isSupportInternetFax = False Then
                ' No request is sent on this path, so m_Response and m_Fault keep their previous
                ' values.
                Return True
            End If

            Dim MessageBody As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Ifax</RequestItem></AppReqGetDevicePermanentSetting>", Me.m_AuthKey)
            Dim i As Integer = 0
            Dim timeout As Integer = 0

            Try
                Me.myLogger.XmlLog("GetDevicePermanentSetting_IFax_In", MessageBody)
                Dim RetBody As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting", i, timeout, MessageBody)
                Me.myLogger.XmlLog("GetDevicePermanentSetting_IFax_Out", RetBody)
                Me.m_Response = RetBody
                If Utility.CMessageUtility.IsAck(RetBody, Me.m_MessageNamespace) Then
                    Me.log("GetFaxSetting", True)
                    'ファクスにはデータ保存してみる

                    If Utility.CMessageUtility.SetIFax(RetBody, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Ifax) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = Utility.CMessageUtility.GetFault(RetBody, Me.m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetFaxSetting", False)
                    Return False
                End If
            Catch ex As Exception
                Me.log("GetFaxSetting", False)
                Return False
            End Try
            Return True
        End Function

        ''' <summary>
        ''' True only when SimpleAuthenticateMode is exactly UserAuthAndTrack. Every other mode,
        ''' including UserAuth, gives False.
        ''' </summary>
        Protected Function isSupportUserAuthAndTrack() As Boolean
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode <> DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' Maps SimpleAuthenticateMode to True for UserAuthAndTrack or UserAuth, and to False for
        ''' TrackAccount, TrackPasswordOnly or None. A value matching none of these cases falls out
        ''' of the Select without a Return, and the function then returns the Boolean default,
        ''' False.
        ''' </summary>
        Protected Function isSupportUser() As Boolean
            Dim authmode As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode

                Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                    Return False
                Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                    Return False
                'ユーザ認証プリント利用不可
                Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.None
                    Return False
                Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack
                    Return True
                    'ユーザ認証プリント利用可能（管理なし）
                Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth
                    Return True
            End Select
        End Function

        ''' <summary>
        ''' Only the two Track modes give False. Every other value, None included, reaches Case Else
        ''' and gives True. If reading the mode throws, for example because part of the chain is
        ''' Nothing, the exception is swallowed and the final line returns False.
        ''' </summary>
        Protected Function isSupportPublicUser() As Boolean
            Try
                Select Case Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.SimpleAuthenticateMode
                    Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount
                        Return False
                    Case DataObjectV69.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly
                        Return False
                    Case Else
                        Return True
                End Select
            Catch ex As Exception
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Returns False whenever AuthType is "DeviceAndExtServer", whatever the method is.
        ''' Otherwise it gives True only for a DeviceAuthMethod of exactly "BiometricAuth" or
        ''' "CardAuth". Nothing, an empty string or any other value gives False.
        ''' </summary>
        Protected Function isSupportAuthDevice() As Boolean
            Dim cardtype As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType = "DeviceAndExtServer" Then
                Return False
            End If

            Dim AuthType As String = Me.m_targetDevice.DeviceDataB02.Authentication.AuthSetting.AuthMode.AuthType
            ' The Nothing check must come first, because calling Equals on a Nothing cardtype
            ' would throw.
            If cardtype Is Nothing OrElse "".Equals(cardtype) Then
                Return False
            ElseIf cardtype.Equals("BiometricAuth") Then
                Return True
            ElseIf cardtype.Equals("CardAuth") Then
                Return True
            End If
            Return False
        End Function
        ''' <summary>
        ''' Reads DeviceDataB02, whereas WriteDevicePermanentSetting_AuthDevice checks AuthDataType
        ''' on DeviceData. The two can differ.
        ''' </summary>
        Protected Function GetAuthDataType() As DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataType
        End Function
        ''' <summary>
        ''' Returns AuthDataCardType2, typed as the same AuthDataTypeEnum as the first card data
        ''' type.
        ''' </summary>
        Protected Function GetAuthDataType2() As DataObjectV69.Device.AdminSetting.Permanent.CAuthDeviceSetting.AuthDataTypeEnum
            Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.AuthDataCardType2
        End Function

        ''' <summary>
        ''' True only for a DeviceAuthMethod of exactly "BiometricAuth". Unlike isSupportAuthDevice,
        ''' the "DeviceAndExtServer" auth type is not checked here.
        ''' </summary>
        Protected Function isSupportAuthDeviceBiometric() As Boolean
            Dim cardtype As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If cardtype Is Nothing OrElse "".Equals(cardtype) Then
                Return False
            ElseIf cardtype.Equals("BiometricAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' The card-only counterpart: "CardAuth" gives True here and False from
        ''' isSupportAuthDeviceBiometric. Nothing or an empty string gives False from both.
        ''' </summary>
        Protected Function isSupportAuthDeviceCard() As Boolean
            Dim cardtype As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If cardtype Is Nothing OrElse "".Equals(cardtype) Then
                Return False
            ElseIf cardtype.Equals("CardAuth") Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Returns CardAuthSetting.CardType only when DeviceAuthMethod is "CardAuth", and "" in
        ''' every other case. There is no "DeviceAndExtServer" check. For example, a "CardAuth"
        ''' device under that auth type returns its card type here, while isSupportAuthDevice
        ''' returns False for it.
        ''' </summary>
        Protected Function getCardType() As String
            Dim cardtype As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If cardtype Is Nothing OrElse "".Equals(cardtype) Then
                Return ""
            ElseIf cardtype.Equals("BiometricAuth") Then
                Return ""
            ElseIf cardtype.Equals("CardAuth") Then
                Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType
            End If
            Return ""
        End Function

        ''' <summary>
        ''' Same selection as getCardType, but it returns CardAuthSetting.CardType2 in the
        ''' "CardAuth" case.
        ''' </summary>
        Protected Function getCardType2() As String
            Dim cardtype As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.DeviceAuthMethod
            If cardtype Is Nothing OrElse "".Equals(cardtype) Then
                Return ""
            ElseIf cardtype.Equals("BiometricAuth") Then
                Return ""
            ElseIf cardtype.Equals("CardAuth") Then
                Return Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.CardAuthSetting.CardType2
            End If
            Return ""
        End Function
    End Class
End Namespace

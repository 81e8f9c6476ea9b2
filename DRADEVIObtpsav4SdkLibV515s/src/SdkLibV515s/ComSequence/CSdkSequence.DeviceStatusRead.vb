' Reads device information and settings over the device's request API and writes the parsed
' results into the shared target device model. Most getters follow the same steps. Each builds an
' XML request carrying m_AuthKey and logs it with XmlLog, then sends it through m_Req.Request and
' logs and stores the reply in m_Response. An acked reply goes to a CMessageUtility setter that
' fills one branch of m_targetDevice; a nak is recorded through m_Fault, GetOpenApiError and
' LastError. GetDevicePartsStatus runs its per-part getters in a fixed order and stops at the
' first failure, while GetWsdlInf keeps interface files in a per-host folder and falls back to a
' bundled archive.
Imports System
Imports System.IO

Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels

Imports System.Management
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Core
Imports ICSharpCode.SharpZipLib.Zip

Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.SdkLibV515s
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminInfo.PartStatus

Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Address

Namespace SdkLibV515s.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "Member Valiables"


#End Region

#Region "Get Device Information Function"
        ''' <summary>
        ''' Fetches the interface description files for the device's API version into a per-host
        ''' cache folder. If the device does not ack, or sends no zip, the bundled copy under the
        ''' data folder is extracted instead, so True can mean either source. An exception from any
        ''' step, including log compression, ends as False, logged as a failure. LastError is not set,
        ''' as the callers go on without these files.
        ''' </summary>
        Protected Function GetWsdlInf() As Boolean
            ' rtn starts True and becomes False when the device gives no usable archive, which
            ' sends control to the bundled-copy branch further down.
            Dim rtn As Boolean

            ' リクエストを作成
            Dim strReq As String

            ' Asks for every description type ("All") for the major and minor numbers in
            ' m_OapVersion, so the cached files match the API version this sequence talks to.
            strReq = String.Format("<AppReqGetWsdl>" _
                                    & "<OperatorInfo>" _
                                    & "<AuthKey>{0}</AuthKey>" _
                                    & "</OperatorInfo>" _
                                    & "<Version>" _
                                    & "<Major>{1}</Major>" _
                                    & "<Minor>{2}</Minor>" _
                                    & "</Version>" _
                                    & "<Type>All</Type>" _
                                    & "</AppReqGetWsdl>", _
                                    Me.m_AuthKey, Me.m_OapVersion.Major, Me.m_OapVersion.Minor)

            ' Both values start at zero for this call. Every getter in this file declares and
            ' passes its own pair in the same way.
            Dim iFlag As Integer = 0
            Dim iCachedConnection As Integer = 0

            Dim filePath As String = ""
            ' The host address becomes the cache subfolder name, and colons are not allowed in
            ' Windows folder names. Replace changes every colon, so "devhost:8080" gives the
            ' folder "devhost_8080", and an address with several colons gets an underscore for
            ' each one.
            Dim targetHost As String = Me.m_DeviceManagementInfo.HostAddress
            Dim replaceHostAddress As Integer = targetHost.IndexOf(":")
            If replaceHostAddress > -1 Then
                targetHost = Replace(targetHost, ":", "_")
            End If

            rtn = True
            Try
                ' The root cache folder is created before the per-host subfolder inside it. Both
                ' checks skip creation when the folder exists, so repeated calls for one host
                ' reuse the same folder, and extraction writes into whatever is already there.
                filePath = Me.WsdlCacheFolderPath + "\" + targetHost
                If System.IO.Directory.Exists(Me.WsdlCacheFolderPath) = False Then
                    System.IO.Directory.CreateDirectory(Me.WsdlCacheFolderPath)
                End If
                If System.IO.Directory.Exists(filePath) = False Then
                    System.IO.Directory.CreateDirectory(filePath)
                End If

                ' The archive has a fixed name inside the host folder. The path is handed to
                ' Request below, and afterwards the code checks whether a file exists at that
                ' path.
                Dim zipFileName As String = filePath + "\WSDL.zip"

                myLogger.XmlLog("GetWsdlInf_In", strReq)
                ' This request differs from the other getters in this file: it also passes the
                ' archive path and False.
                Dim strResponse As String = m_Req.Request("AppReqGetWsdl", iFlag, iCachedConnection, strReq, zipFileName, False)
                myLogger.XmlLog("GetWsdlInf_Out", strResponse)
                ' m_Response only ever holds the latest reply, because every getter in this file
                ' overwrites it.
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' An ack alone is not enough. If no archive is on disk afterwards, rtn drops
                    ' to False and the bundled fallback runs, with no fault recorded and LastError
                    ' left untouched.
                    If System.IO.File.Exists(zipFileName) Then
                        CZipUtility.ExtractZip(zipFileName, filePath)
                        Me.log("GetWsdlInf", True)
                    Else
                        rtn = False
                    End If
                Else
                    ' On a nak the fault is stored, GetOpenApiError runs and LastError becomes
                    ' GET_OPTION, and then control still falls through to the bundled copy. If
                    ' that fallback succeeds, the method returns True and LastError keeps
                    ' GET_OPTION, because nothing here clears it.
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetWsdl", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    rtn = False
                End If

                If rtn = False Then
                    ' The fallback path is built from m_DataFolder alone and does not depend on
                    ' the device or on m_OapVersion, so every host that falls back gets the same
                    ' archive.
                    zipFileName = m_DataFolder + "\Define\MnvZsPh10Plugin\WSDL\wsdl_zus.zip"
                    If System.IO.File.Exists(zipFileName) Then
                        ' Success is logged because a usable archive was found, even though the
                        ' device did not supply it.
                        Me.log("GetWsdlInf", True)
                    Else
                        Me.log("GetWsdl", False)
                        Me.LastError = ESDKLIBERROR.GET_OPTION
                        ' This is the only way the method returns False without an exception: the
                        ' device gave nothing usable and the bundled archive is missing. Both the
                        ' log entry and LastError are set before leaving.
                        GetWsdlInf = False
                        Exit Function
                    End If

                    ' The bundled archive is extracted into the same per-host folder as a
                    ' downloaded one. Later reads therefore find the files in one place whichever
                    ' source supplied them.
                    CZipUtility.ExtractZip(zipFileName, filePath)
                End If

                ' The log folder is compressed after either extraction path. If this throws, the
                ' Catch below returns False even though the description files were already
                ' extracted.
                CZipUtility.CompressZip(Me.m_LogFolder)
                GetWsdlInf = True
            Catch ex As Exception
                ' The Catch logs a failure but does not touch LastError, so any value set earlier
                ' in this call, or left by a previous call, remains.
                Me.log("GetWsdl", False)
                GetWsdlInf = False
            End Try

        End Function


        ' 2017/05/10 #44453 Begin
        Public Function GetPanelSetting() As Boolean
            ' BooleanValue becomes True only after parsing succeeds. The early Returns below leave
            ' the method without going through it.
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                ' RequestItem Panel selects one section of the permanent-setting request. The
                ' Alert, System, DateTime and OperationLevel getters send the same request name
                ' and differ only in this item and in the setter they call.
                strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<RequestItem>Panel</RequestItem>" _
                                        & "</AppReqGetDevicePermanentSetting>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetPanelSetting_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetPanelSetting_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The setter fills the Panel object inside m_targetDevice. If it returns
                    ' False, the method exits with no log entry and no LastError change, so the
                    ' caller sees False while m_Response still holds the acked reply.
                    If CMessageUtility.SetPanelSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel) = False Then
                        Return False
                    End If
                    Me.log("GetPanelSetting", True)
                Else
                    ' The fault from the reply is kept in m_Fault before GetOpenApiError is
                    ' called, and only then are the log entry and LastError set. Every nak path in
                    ' this file uses this order.
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetPanelSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetPanelSetting", False)
            End Try

            Return BooleanValue

        End Function
        ' 2017/05/10 #44453 End

        Public Function GetStorageInf() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String
                ' Storage is requested through the detail request with BackUp set to true. The
                ' backup fields are fixed text in the body, and only the AuthKey is filled in.
                strReq = String.Format("<AppReqGetDeviceInfoDetail>" _
                                            & "<OperatorInfo>" _
                                            & "<AuthKey>{0}</AuthKey>" _
                                            & "</OperatorInfo>" _
                                            & "<RequestItem>Storage</RequestItem>" _
                                            & "<BackUp>true</BackUp>" _
                                            & "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" _
                                            & "</AppReqGetDeviceInfoDetail>", _
                                            Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetStorageInf_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetStorageInf_Out", strResponse)
                Me.m_Response = strResponse
                ' 2017/01/25 #41111,#41913 Begin
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' Storage data goes to AdminDeviceInfo.StorageInf, a different branch of
                    ' m_targetDevice from the DeviceDataB02 settings filled by the
                    ' permanent-setting getters.
                    If CMessageUtility.SetStorageInf(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.StorageInf) = False Then
                        Return False
                    End If
                    ' The log label here is "GetStorageSetting", not the method name. Both success
                    ' and failure entries use that label, so search the logs for it.
                    Me.log("GetStorageSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetStorageSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetStorageSetting", False)
            End Try

            Return BooleanValue

        End Function


        Public Function GetCopyConfiguration() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                ' The copy program request carries no RequestItem, so one reply covers the whole
                ' configuration.
                strReq = String.Format("<AppReqGetCopyProgramConfiguration>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "</AppReqGetCopyProgramConfiguration>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetCopyConfiguration_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetCopyProgramConfiguration", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetCopyConfiguration_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The parsed configuration is stored under
                    ' DeviceDataB02.Address.CopyConfiguration.
                    If CMessageUtility.SetCopyConfiguration(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.Address.CopyConfiguration) = False Then
                        Return False
                    End If
                    Me.log("GetCopyConfiguration", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetCopyConfiguration", False)
                    ' This getter sets GETCONFIG instead of GET_OPTION, so a caller reading
                    ' LastError can tell a copy-configuration nak apart from the other read
                    ' failures.
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If

                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetCopyConfiguration", False)
            End Try

            Return BooleanValue

        End Function


        Public Function GetAlertSetting() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<RequestItem>Alert</RequestItem>" _
                                        & "</AppReqGetDevicePermanentSetting>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetAlertSetting_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetAlertSetting_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The Alert section goes into PermanentSetting.Alert. On an ack the same
                    ' request name can fill a different section depending on the RequestItem that
                    ' was sent.
                    If CMessageUtility.SetAlertSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert) = False Then
                        Return False
                    End If
                    Me.log("GetAlertSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetAlertSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetAlertSetting", False)
            End Try


            Return BooleanValue

        End Function

        Public Function GetDeviceStatus() As Boolean
            Dim BooleanValue As Boolean

            Try

                ' リクエストを作成
                Dim strReq As String

                ' The root element name in the body and the request name passed to Request are
                ' both AppReqGetDeviceStatus2. Every getter here keeps these two names the same.
                strReq = String.Format("<AppReqGetDeviceStatus2>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "</AppReqGetDeviceStatus2>", _
                                        Me.m_AuthKey)


                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetDeviceStatus_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDeviceStatus2", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetDeviceStatus_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The status is written into AdminDeviceInfo.StatusInfo, and a setter failure
                    ' returns False without a log entry.
                    If CMessageUtility.SetDeviceStatus(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.StatusInfo) = False Then
                        Return False
                    End If
                    Me.log("GetDeviceStatus", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDeviceStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If


                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetDeviceStatus", False)
            End Try

            Return BooleanValue

        End Function

        Public Function GetSystemSetting() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                                       & "<OperatorInfo>" _
                                       & "<AuthKey>{0}</AuthKey>" _
                                       & "</OperatorInfo>" _
                                       & "<RequestItem>System</RequestItem>" _
                                       & "</AppReqGetDevicePermanentSetting>", Me.m_AuthKey)


                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetSystemSetting_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetSystemSetting_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The System section fills PermanentSetting.SystemPermanentSetting. Its nak
                    ' path reports GET_OPTION, like the Panel and Alert getters.
                    If CMessageUtility.SetSystemSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting) = False Then
                        Return False
                    End If
                    Me.log("GetSystemSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetSystemSetting", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If

                BooleanValue = True

            Catch ex As Exception
                BooleanValue = False
                Me.log("GetSystemSetting", False)
            End Try
            Return BooleanValue

        End Function

        Public Function GetEnableFunctionInfo() As Boolean
            ' If the device's list of supported requests lacks this one, the method returns True
            ' without sending anything, and EnableFunctionInfo is left as it was. An absent
            ' feature therefore never fails the surrounding read.
            If Me.m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") = False Then
                Return True
            End If
            Dim BooleanValue As Boolean
            ' The serial number is read before the Try from DeviceGeneralInfo, so an earlier read
            ' must already have filled that branch. An exception from this property chain is not
            ' caught by this method and reaches the caller.
            Dim serialNumber As String = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
            Dim strReq As String = String.Format("<AppReqGetEnableFunctionInfo>" _
                                              & "<OperatorInfo>" _
                                              & "<AuthKey>{0}</AuthKey>" _
                                              & "</OperatorInfo>" _
                                              & "<DeviceSerialNumber>{1}</DeviceSerialNumber>" _
                                              & "</AppReqGetEnableFunctionInfo>", Me.m_AuthKey, serialNumber)

            Dim iFlag As Integer = 0
            Dim iCachedConnection As Integer = 0
            Try
                myLogger.XmlLog("GetEnableFunctionInfo_In", strReq)
                Dim strResponse As String = Me.m_Req.Request("AppReqGetEnableFunctionInfo", _
                                                           iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetEnableFunctionInfo_Out", strResponse)
                Me.m_Response = strResponse

                ' Unlike the other getters, this one never calls Me.log, neither on success nor on
                ' a nak. Only the XmlLog traces record the exchange.
                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    If CMessageUtility.SetEnableFunctionInfo(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.AdminDeviceInfo.EnableFunctionInfo) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                BooleanValue = True
            Catch ex As Exception
                ' The Catch writes the full exception text under the "_Err" label and sets
                ' LastError to GET_OPTION. An exception here is therefore distinguishable from the
                ' other getters' exception paths, which leave LastError untouched.
                myLogger.XmlLog("GetEnableFunctionInfo_Err", ex.ToString())
                Me.LastError = ESDKLIBERROR.GET_OPTION
                BooleanValue = False
            End Try
            Return BooleanValue
        End Function

        Public Function GetDateTimeSetting() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                                       & "<OperatorInfo>" _
                                       & "<AuthKey>{0}</AuthKey>" _
                                       & "</OperatorInfo>" _
                                       & "<RequestItem>DateTime</RequestItem>" _
                                       & "</AppReqGetDevicePermanentSetting>", Me.m_AuthKey)


                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetDateTimeSetting_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetDateTimeSetting_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The DateTime section is written into PermanentSetting.DateTimeSetting. A
                    ' setter failure returns False with no LastError change.
                    If CMessageUtility.SetDateTimeSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting) = False Then
                        Return False
                    End If
                    Me.log("GetDateTimeSetting", True)
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDateTimeSetting", False)
                    ' A nak here reports GET_DATETIME, which is specific to this read.
                    Me.LastError = ESDKLIBERROR.GET_DATETIME
                    Return False
                End If

                BooleanValue = True


            Catch ex As Exception
                BooleanValue = False
                Me.log("GetDateTimeSetting", False)
            End Try

            Return BooleanValue

        End Function

        Public Function GetOperationLevelSetting() As Boolean
            Dim BooleanValue As Boolean

            Try
                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePermanentSetting>" _
                                       & "<OperatorInfo>" _
                                       & "<AuthKey>{0}</AuthKey>" _
                                       & "</OperatorInfo>" _
                                       & "<RequestItem>OperationLevel</RequestItem>" _
                                       & "</AppReqGetDevicePermanentSetting>", Me.m_AuthKey)


                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetOperationLevelSetting_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetOperationLevelSetting_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The OperationLevel section fills PermanentSetting.OperationLevel through its
                    ' own setter.
                    If CMessageUtility.SetOperationLevelSetting(strResponse, Me.m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel) = False Then
                        Return False
                    End If
                    Me.log("GetOperationLevelSetting", True)
                Else

                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetOperationLevelSetting", False)
                    ' A nak here reports GET_OPERATION_LEVEL instead of the shared GET_OPTION
                    ' code.
                    Me.LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                    Return False
                End If
                BooleanValue = True


            Catch ex As Exception
                BooleanValue = False
                Me.log("GetOperationLevelSetting", False)
            End Try

            Return BooleanValue

        End Function
        ''' <summary>
        ''' The part reads run one after another in a fixed order, and the first one that returns
        ''' False ends the chain. Parts read before the failure keep the data already written into
        ''' m_targetDevice, and later parts are not requested at all.
        ''' </summary>
        Public Function GetDevicePartsStatus() As Boolean

            ' フィードトレイ情報の取得
            If Not Me.GetDevicePartsStatus_FeedTray Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' 出力トレイ情報の取得
            If Not Me.GetDevicePartsStatus_OutputTray Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' トナー情報の取得
            If Not Me.GetDevicePartsStatus_Toner Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' ADF情報の取得
            If Not Me.GetDevicePartsStatus_Adf Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' プラテン情報の取得
            If Not Me.GetDevicePartsStatus_Platen Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' キーデバイス情報の取得
            If Not Me.GetDevicePartsStatus_KeyDevice Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' ハードディスク情報の取得
            If Not Me.GetDevicePartsStatus_Hdd Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If
            ' RDS情報の取得
            If Not Me.GetDevicePartsStatus_Rds Then
                ' 取得に失敗している場合は、失敗を返す
                Return False
            End If

            ' Success is logged once here, and only after every part read has returned True. Each
            ' part getter logs only its failures, under this same label.
            Me.log("GetDevicePartsStatus", True)

            Return True
        End Function
        ''' <summary>
        ''' Sends the parts-status request with RequestItem FeedTray and fills the feed tray list of
        ''' DevicePartStatus. On an ack there is no success log, because GetDevicePartsStatus logs
        ''' the combined result.
        ''' </summary>
        Public Function GetDevicePartsStatus_FeedTray() As Boolean
            Dim BooleanValue As Boolean

            Try

                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePartsStatus>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<RequestItem>FeedTray</RequestItem>" _
                                        & "</AppReqGetDevicePartsStatus>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePartsStatus", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The setter receives the existing FeedTrayStatusList from m_targetDevice and
                    ' fills it. A False result returns without a log entry or a LastError change.
                    If CMessageUtility.SetDevicePartsStatus_FeedTray(strResponse, _
                                                                    Me.m_MessageNamespace, _
                                                                    Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    ' Failures from each part getter are logged under the shared
                    ' "GetDevicePartsStatus" label. The log line alone does not say which part
                    ' failed; the XmlLog traces with the part in their label do.
                    Me.log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                BooleanValue = True

            Catch ex As Exception
                ' An exception gives False. GetDevicePartsStatus then stops before reading the
                ' output tray and later parts.
                Me.log("GetDevicePartsStatus", False)
                ' 例外が発生している場合は、失敗を返す
                BooleanValue = False
            End Try

            Return BooleanValue

        End Function
        ''' <summary>
        ''' Follows the same steps as the feed tray read but asks for OutputTray. The result goes
        ''' into OutputTrayStatusList.
        ''' </summary>
        Public Function GetDevicePartsStatus_OutputTray() As Boolean
            Dim BooleanValue As Boolean

            Try

                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePartsStatus>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<RequestItem>OutputTray</RequestItem>" _
                                        & "</AppReqGetDevicePartsStatus>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePartsStatus", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' Only OutputTrayStatusList is passed here, so on this path the reply can only
                    ' change the output tray data.
                    If CMessageUtility.SetDevicePartsStatus_OutputTray(strResponse, _
                                                                    Me.m_MessageNamespace, _
                                                                    Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDevicePartsStatus", False)
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                BooleanValue = True

            Catch ex As Exception
                Me.log("GetDevicePartsStatus", False)
                ' 例外が発生している場合は、失敗を返す
                BooleanValue = False
            End Try

            Return BooleanValue

        End Function
        ''' <summary>
        ''' Follows the same steps for Toner and fills TonerStatusList. In the chain it runs only
        ''' after both tray reads have succeeded.
        ''' </summary>
        Public Function GetDevicePartsStatus_Toner() As Boolean
            Dim BooleanValue As Boolean

            Try

                ' リクエストを作成
                Dim strReq As String

                strReq = String.Format("<AppReqGetDevicePartsStatus>" _
                                        & "<OperatorInfo>" _
                                        & "<AuthKey>{0}</AuthKey>" _
                                        & "</OperatorInfo>" _
                                        & "<RequestItem>Toner</RequestItem>" _
                                        & "</AppReqGetDevicePartsStatus>", _
                                        Me.m_AuthKey)

                Dim iFlag As Integer = 0
                Dim iCachedConnection As Integer = 0

                myLogger.XmlLog("GetDevicePartsStatus_Toner_In", strReq)
                Dim strResponse As String = m_Req.Request("AppReqGetDevicePartsStatus", iFlag, iCachedConnection, strReq)
                myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", strResponse)
                Me.m_Response = strResponse

                If CMessageUtility.IsAck(strResponse, Me.m_MessageNamespace) Then
                    ' The toner list is filled by its own setter. A False result from it makes
                    ' GetDevicePartsStatus return False before the ADF read.
                    If CMessageUtility.SetDevicePartsStatus_Toner(strResponse, _
                                                                    Me.m_MessageNamespace, _
                                                                    Me.m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList) = False Then
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strResponse, Me.m_MessageNamespace)
                    Me.GetOpenApiError()
                    Me.log("GetDevicePartsStatus", False)
                    ' A nak for any part reports GET_OPTION, so LastError does not identify which
                    ' part was refused.
                    Me.LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
                BooleanValue = True

            Catch ex As Exception
                Me.log("GetDevicePartsStatus", False)
                ' 例外が発生している場合は、失敗を返す
                BooleanValue = False
            End Try

            Return BooleanValue

        End Function
#End Region

    End Class


End Namespace

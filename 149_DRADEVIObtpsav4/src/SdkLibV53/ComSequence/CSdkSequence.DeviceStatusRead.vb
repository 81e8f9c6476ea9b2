' Queries the device's web API for settings, status and parts information and stores each parsed
' answer in the m_targetDevice model. Each Get function builds a small XML request around
' m_AuthKey and sends it through m_Req.Request with provider and sub-provider zero. It logs the
' request and the reply with myLogger.XmlLog and keeps the raw reply in m_Response. On an
' acknowledged reply it hands the XML to a CMessageUtility Set routine that fills one branch of
' m_targetDevice. On any other reply it fills m_Fault, calls GetOpenApiError and sets LastError
' before returning False; GetDevicePartsStatus chains the per-part requests and stops at the first
' one that returns False.
Option Strict On
Imports System.Xml.Serialization
Imports System.Collections.Specialized
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.bt.psa.v4.CardPluginLib
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.Structure
Imports DRADEVIO.bt.psa.v4.Utility

Namespace SdkLibV53.ComSequence
Partial Public MustInherit Class CSdkSequence

    'WebAPI用******************************************


    '基本領域
#Region "基本領域"
    ''' <summary>
    ''' Reads the panel top-menu entries of the device's permanent settings into the panel's
    ''' PanelTopMenuList and returns True only when the device acknowledges and the parse step
    ''' reports success.
    ''' </summary>
    Public Function GetPanelTopMenu() As Boolean
        ' AppReqGetDevicePermanentSetting is also sent below with RequestItem Alert, System,
        ' DateTime and OperationLevel, so the RequestItem element alone decides which group of
        ' settings comes back; changing it here changes which Set routine can parse the reply.
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDevicePermanentSetting>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>PanelTopMenu</RequestItem>" &
                "</AppReqGetDevicePermanentSetting>",
                m_AuthKey
            )

        ' Both identifiers go to m_Req.Request as zero; every request in this file passes the same
        ' pair.
        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            ' The same tag is used for the request and the reply here, so in the log the two
            ' entries of one exchange are told apart only by their order.
            myLogger.XmlLog("GetPanelTopMenu", szRequestXml)
            ' The first argument is the operation name and, in every method here, is kept
            ' identical to the root element of the XML body.
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetPanelTopMenu", szResponeXml)
            ' The raw reply is kept whatever the outcome, so after a fault the caller can still
            ' read what the device sent.
            Me.m_Response = szResponeXml
            Dim result As Boolean
            ' IsAck splits the success path from the fault path, and m_MessageNamespace is passed
            ' so elements in the reply can be matched by namespace.
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The destination list is passed in rather than returned, so SetPanelTopMenu fills
                ' an object the device model already holds; if any object on this property path is
                ' Nothing, the exception is caught below and the method returns False.
                result = CMessageUtility.SetPanelTopMenu(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.PanelTopMenuList)
                ' A parse failure returns False at once, without a log call and without changing
                ' m_Fault or LastError.
                If result = False Then
                    Return False
                End If
                log("GetPanelTopMenu", True)
            Else
                ' GetOpenApiError takes no arguments, so m_Fault is assigned from the reply before
                ' it is called.
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetPanelTopMenu", False)
                ' GET_OPTION is the code most of these methods record on a fault reply;
                ' GetCopyConfiguration, GetDateTimeSetting and GetOperationLevelSetting record
                ' their own codes.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            ' Any exception from sending, logging or parsing ends here as False; LastError is not
            ' assigned on this path, so it still holds whatever an earlier call left.
            log("GetPanelTopMenu", False)
            Return False
        End Try
        ' Reached only after an acknowledged reply whose Set routine returned True.
        Return True
    End Function

    ''' <summary>
    ''' Asks AppReqGetFunctionEntryInfo for the entries selected by OpenapiApplication and fills the
    ''' panel's OpenapiApplicationEntryList, following the same send, check, parse sequence as
    ''' GetPanelTopMenu.
    ''' </summary>
    Public Function GetOpenapiApplicationEntryList() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetFunctionEntryInfo>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<SelectFunction>OpenapiApplication</SelectFunction>" &
                "</AppReqGetFunctionEntryInfo>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            ' Here the log tags carry _In and _Out suffixes, so request and reply can be told
            ' apart without relying on their order.
            myLogger.XmlLog("GetOpenapiApplicationEntryList_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetFunctionEntryInfo",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetOpenapiApplicationEntryList_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The target list sits on the same Panel object as PanelTopMenuList, so this call
                ' and GetPanelTopMenu fill sibling members of one settings branch.
                result = CMessageUtility.SetOpenapiApplicationEntryList(szResponeXml, m_MessageNamespace,
                                                                        m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Panel.OpenapiApplicationEntryList)
                If result = False Then
                    Return False
                End If
                log("GetOpenapiApplicationEntryList", True)
            Else
                ' The fault path mirrors the others: m_Fault first, then GetOpenApiError, then the
                ' log entry and error code.
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetOpenapiApplicationEntryList", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            ' An exception here leaves OpenapiApplicationEntryList in whatever state the Set
            ' routine reached before failing.
            log("GetOpenapiApplicationEntryList", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Requests storage details through AppReqGetDeviceInfoDetail and stores them in
    ''' AdminDeviceInfo.StorageInf rather than under DeviceDataB02.
    ''' </summary>
    Public Function GetStorageInf() As Boolean
        ' Besides RequestItem Storage, the body sets BackUp to true and carries a fixed
        ' BackUpPassword element; m_AuthKey is the only value substituted.
        Dim szRequestXml As String =
            String.Format(
                 "<AppReqGetDeviceInfoDetail>" &
                  "<OperatorInfo>" &
                    "<AuthKey>{0}</AuthKey>" &
                  "</OperatorInfo>" &
                  "<RequestItem>Storage</RequestItem>" &
                  "<BackUp>true</BackUp>" &
                  "<BackUpPassword>BACKUP_PASSWORD_PLACEHOLDER</BackUpPassword>" &
                "</AppReqGetDeviceInfoDetail>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            ' The XmlLog tags use the method name, while the log calls below use a different tag,
            ' so search for both when tracing this exchange.
            myLogger.XmlLog("GetStorageInf_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDeviceInfoDetail",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetStorageInf_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' StorageInf lives under AdminDeviceInfo, the same branch that GetDeviceStatus and
                ' GetEnableFunctionInfo fill.
                result = CMessageUtility.SetStorageInf(szResponeXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StorageInf)
                If result = False Then
                    Return False
                End If
                log("GetStorageSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetStorageSetting", False)
                ' A fault reply records GET_OPTION, as the permanent-setting reads do.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetStorageSetting", False)
            Return False
        End Try
        ' True means StorageInf was updated from an acknowledged reply.
        Return True
    End Function


    ''' <summary>
    ''' Reads the copy program configuration and stores it in
    ''' DeviceDataB02.Address.CopyConfiguration; the request carries only the auth key and no item
    ''' selector.
    ''' </summary>
    Public Function GetCopyConfiguration() As Boolean
        Dim szRequestXml As String =
            String.Format(
                 "<AppReqGetCopyProgramConfiguration>" &
                  "<OperatorInfo>" &
                    "<AuthKey>{0}</AuthKey>" &
                  "</OperatorInfo>" &
                "</AppReqGetCopyProgramConfiguration>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetCopyConfiguration_In", szRequestXml)
            ' The operation name doubles as the root element of the body, as in every other call
            ' here.
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetCopyProgramConfiguration",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetCopyConfiguration_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The destination sits under Address, not under DeviceAdminSetting like the
                ' permanent-setting reads.
                result = CMessageUtility.SetCopyConfiguration(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.Address.CopyConfiguration)
                If result = False Then
                    Return False
                End If
                log("GetCopyConfiguration", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetCopyConfiguration", False)
                ' GETCONFIG is the code recorded for a fault reply here, not GET_OPTION, so
                ' callers that check LastError can tell this failure apart from the settings
                ' reads.
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If
        Catch ex As Exception
            ' Exceptions produce False with only a log entry, as in the other methods.
            log("GetCopyConfiguration", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the Alert group of the permanent settings into PermanentSetting.Alert, using the same
    ''' operation as the panel and system reads.
    ''' </summary>
    Public Function GetAlertSetting() As Boolean
        Dim szRequestXml As String =
              String.Format(
                  "<AppReqGetDevicePermanentSetting>" &
                    "<OperatorInfo>" &
                      "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>Alert</RequestItem>" &
                  "</AppReqGetDevicePermanentSetting>",
                  m_AuthKey
              )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            ' The _In and _Out tags give each direction its own entry in the XML log.
            myLogger.XmlLog("GetAlertSetting_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetAlertSetting_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' SetAlertSetting fills the existing Alert object; a False result stops the method
                ' before the success log.
                result = CMessageUtility.SetAlertSetting(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Alert)
                If result = False Then
                    Return False
                End If
                log("GetAlertSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetAlertSetting", False)
                ' A fault reply records GET_OPTION.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetAlertSetting", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Sends AppReqGetDeviceStatus2 with only the auth key and stores the parsed status in
    ''' AdminDeviceInfo.StatusInfo.
    ''' </summary>
    Public Function GetDeviceStatus() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDeviceStatus2>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                "</AppReqGetDeviceStatus2>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceStatus_In", szRequestXml)
            ' The operation name here ends in 2 and must stay identical to the root element of the
            ' body above.
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDeviceStatus2",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDeviceStatus_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' StatusInfo is filled in place; on a False result the object may already hold
                ' part of the new reply.
                result = CMessageUtility.SetDeviceStatus(szResponeXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.StatusInfo)
                If result = False Then
                    Return False
                End If
                log("GetDeviceStatus", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetDeviceStatus", False)
                ' A fault reply records GET_OPTION, like the settings reads.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetDeviceStatus", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the System group of the permanent settings into
    ''' PermanentSetting.SystemPermanentSetting.
    ''' </summary>
    Public Function GetSystemSetting() As Boolean
        Dim szRequestXml As String =
                  String.Format(
                      "<AppReqGetDevicePermanentSetting>" &
                        "<OperatorInfo>" &
                          "<AuthKey>{0}</AuthKey>" &
                        "</OperatorInfo>" &
                        "<RequestItem>System</RequestItem>" &
                      "</AppReqGetDevicePermanentSetting>",
                      m_AuthKey
                  )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetSystemSetting_In", szRequestXml)
            ' Same operation as GetPanelTopMenu and GetAlertSetting; only the RequestItem in the
            ' body differs.
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetSystemSetting_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The destination member is named SystemPermanentSetting, while the request item
                ' is System.
                result = CMessageUtility.SetSystemSetting(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.SystemPermanentSetting)
                If result = False Then
                    Return False
                End If
                log("GetSystemSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetSystemSetting", False)
                ' A fault reply records GET_OPTION.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetSystemSetting", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the device's enabled-function information for its serial number into
    ''' AdminDeviceInfo.EnableFunctionInfo, but only when the device lists the operation as
    ''' supported.
    ''' </summary>
    Public Function GetEnableFunctionInfo() As Boolean
        ' When m_SupportApiList lacks this operation, the method returns True without sending
        ' anything, so callers can invoke it on any device; m_SupportApiList itself must be set
        ' before the call.
        If Not m_SupportApiList.Contains("AppReqGetEnableFunctionInfo") Then
            Return True
        End If

        ' This read is outside the Try block: if any object on the path is Nothing, the exception
        ' reaches the caller instead of becoming False. The serial number must already be stored
        ' in the device data before this method runs.
        Dim deviceSerialNumber As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.SerialNumber
        ' This is the only request here with two placeholders: {0} takes the auth key and {1} the
        ' serial number read above.
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetEnableFunctionInfo>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<DeviceSerialNumber>{1}</DeviceSerialNumber>" &
                "</AppReqGetEnableFunctionInfo>",
                m_AuthKey, deviceSerialNumber
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetEnableFunctionInfo_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetEnableFunctionInfo",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetEnableFunctionInfo_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            ' No log call is made on the success, fault or exception path of this method; only the
            ' XmlLog lines record the exchange.
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                result = CMessageUtility.SetEnableFunctionInfo(szResponeXml, m_MessageNamespace, m_targetDevice.AdminDeviceInfo.EnableFunctionInfo)
                If result = False Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                ' A fault reply records GET_OPTION.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            ' The exception is dropped without any log entry.
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the DateTime group of the permanent settings into PermanentSetting.DateTimeSetting.
    ''' </summary>
    Public Function GetDateTimeSetting() As Boolean
        Dim szRequestXml As String =
                  String.Format(
                      "<AppReqGetDevicePermanentSetting>" &
                        "<OperatorInfo>" &
                          "<AuthKey>{0}</AuthKey>" &
                        "</OperatorInfo>" &
                        "<RequestItem>DateTime</RequestItem>" &
                      "</AppReqGetDevicePermanentSetting>",
                      m_AuthKey
                  )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetDateTimeSetting_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDateTimeSetting_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' DateTimeSetting is filled in place from the acknowledged reply.
                result = CMessageUtility.SetDateTimeSetting(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.DateTimeSetting)
                If result = False Then
                    Return False
                End If
                log("GetDateTimeSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetDateTimeSetting", False)
                ' GET_DATETIME is recorded on a fault reply, distinct from the GET_OPTION used by
                ' the other permanent-setting reads.
                LastError = ESDKLIBERROR.GET_DATETIME
                Return False
            End If
        Catch ex As Exception
            log("GetDateTimeSetting", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads the OperationLevel group of the permanent settings into
    ''' PermanentSetting.OperationLevel.
    ''' </summary>
    Public Function GetOperationLevelSetting() As Boolean
        Dim szRequestXml As String =
                  String.Format(
                      "<AppReqGetDevicePermanentSetting>" &
                        "<OperatorInfo>" &
                          "<AuthKey>{0}</AuthKey>" &
                        "</OperatorInfo>" &
                        "<RequestItem>OperationLevel</RequestItem>" &
                      "</AppReqGetDevicePermanentSetting>",
                      m_AuthKey
                  )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetOperationLevelSetting_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePermanentSetting",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetOperationLevelSetting_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' OperationLevel is filled in place; its parse result decides the return value.
                result = CMessageUtility.SetOperationLevelSetting(szResponeXml, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.OperationLevel)
                If result = False Then
                    Return False
                End If
                log("GetOperationLevelSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetOperationLevelSetting", False)
                ' GET_OPERATION_LEVEL is recorded on a fault reply, so this failure is separable
                ' from the other settings reads.
                LastError = ESDKLIBERROR.GET_OPERATION_LEVEL
                Return False
            End If
        Catch ex As Exception
            ' Exceptions give False with a log entry and leave LastError unchanged.
            log("GetOperationLevelSetting", False)
            Return False
        End Try
        Return True
    End Function
#End Region

    '部品廻り
#Region "部品廻り情報"


    ''' <summary>
    ''' Refreshes every part status in a fixed order: FeedTray, OutputTray, Toner, Adf, Platen,
    ''' KeyDevice, Hdd, Rds. The first helper that returns False ends the chain, so earlier parts
    ''' keep their new values and later ones keep their old ones.
    ''' </summary>
    Public Function GetDevicePartsStatus() As Boolean
        If Not GetDevicePartsStatus_FeedTray() Then
            Return False
        End If

        If Not GetDevicePartsStatus_OutputTray() Then
            Return False
        End If

        If Not GetDevicePartsStatus_Toner() Then
            Return False
        End If

        If Not GetDevicePartsStatus_Adf() Then
            Return False
        End If

        If Not GetDevicePartsStatus_Platen() Then
            Return False
        End If

        If Not GetDevicePartsStatus_KeyDevice() Then
            Return False
        End If

        If Not GetDevicePartsStatus_Hdd() Then
            Return False
        End If

        If Not GetDevicePartsStatus_Rds() Then
            Return False
        End If

        ' The only success log for the parts sequence; the per-part helpers shown here do not log
        ' on success.
        log("GetDevicePartsStatus", True)
        Return True
    End Function


    ''' <summary>
    ''' Requests the FeedTray part status through AppReqGetDevicePartsStatus and fills
    ''' DevicePartStatus.FeedTrayStatusList; it is the first step of GetDevicePartsStatus but can
    ''' also be called on its own.
    ''' </summary>
    Public Function GetDevicePartsStatus_FeedTray() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDevicePartsStatus>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>FeedTray</RequestItem>" &
                "</AppReqGetDevicePartsStatus>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            ' Each part helper has its own XmlLog tags, so the log shows which part request an
            ' exchange belongs to.
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePartsStatus",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDevicePartsStatus_FeedTray_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The feed-tray list is passed in and filled by SetDevicePartsStatus_FeedTray; on
                ' a False result the method returns without logging.
                result = CMessageUtility.SetDevicePartsStatus_FeedTray(szResponeXml,
                                                                       m_MessageNamespace,
                                                                       m_targetDevice.AdminDeviceInfo.DevicePartStatus.FeedTrayStatusList)
                If result = False Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                ' Failures are logged under the aggregate name GetDevicePartsStatus, the same tag
                ' the chain uses for its success entry.
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try
        Return True
    End Function


    ''' <summary>
    ''' Requests the OutputTray part status and fills DevicePartStatus.OutputTrayStatusList; in the
    ''' chain it runs only after the feed-tray step succeeds.
    ''' </summary>
    Public Function GetDevicePartsStatus_OutputTray() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDevicePartsStatus>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>OutputTray</RequestItem>" &
                "</AppReqGetDevicePartsStatus>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePartsStatus",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDevicePartsStatus_OutputTray_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' SetDevicePartsStatus_OutputTray writes into the existing OutputTrayStatusList.
                result = CMessageUtility.SetDevicePartsStatus_OutputTray(szResponeXml,
                                                                         m_MessageNamespace,
                                                                         m_targetDevice.AdminDeviceInfo.DevicePartStatus.OutputTrayStatusList)
                If result = False Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                ' A fault reply records GET_OPTION, the same code for every part request.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Requests the Toner part status and fills DevicePartStatus.TonerStatusList; in the chain it
    ''' runs third.
    ''' </summary>
    Public Function GetDevicePartsStatus_Toner() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDevicePartsStatus>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>Toner</RequestItem>" &
                "</AppReqGetDevicePartsStatus>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_Toner_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePartsStatus",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDevicePartsStatus_Toner_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' The toner list is filled in place; a False result ends this method and, when
                ' chained, the whole parts refresh.
                result = CMessageUtility.SetDevicePartsStatus_Toner(szResponeXml,
                                                                    m_MessageNamespace,
                                                                    m_targetDevice.AdminDeviceInfo.DevicePartStatus.TonerStatusList)
                If result = False Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            ' An exception here, when chained, also stops the remaining part requests.
            log("GetDevicePartsStatus", False)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Requests the Adf part status; unlike the tray and toner steps, the destination is the single
    ''' Adf member rather than a list.
    ''' </summary>
    Public Function GetDevicePartsStatus_Adf() As Boolean
        Dim szRequestXml As String =
            String.Format(
                "<AppReqGetDevicePartsStatus>" &
                    "<OperatorInfo>" &
                        "<AuthKey>{0}</AuthKey>" &
                    "</OperatorInfo>" &
                    "<RequestItem>Adf</RequestItem>" &
                "</AppReqGetDevicePartsStatus>",
                m_AuthKey
            )

        Const PROVIDER_ID As Integer = 0
        Const SUB_PROVIDER_ID As Integer = 0
        Try
            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", szRequestXml)
            Dim szResponeXml As String = Me.m_Req.Request("AppReqGetDevicePartsStatus",
                                           PROVIDER_ID,
                                           SUB_PROVIDER_ID,
                                           szRequestXml)
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", szResponeXml)
            Me.m_Response = szResponeXml
            Dim result As Boolean
            If CMessageUtility.IsAck(szResponeXml, m_MessageNamespace) Then
                ' SetDevicePartsStatus_Adf fills DevicePartStatus.Adf in place.
                result = CMessageUtility.SetDevicePartsStatus_Adf(szResponeXml,
                                                                  m_MessageNamespace,
                                                                  m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf)
                If result = False Then
                    Return False
                End If
            Else
                m_Fault = CMessageUtility.GetFault(szResponeXml, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)
                ' A fault reply records GET_OPTION and logs under the aggregate name, like the
                ' other part helpers.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
        Catch ex As Exception
            log("GetDevicePartsStatus", False)
            Return False
        End Try
        ' True lets GetDevicePartsStatus go on to the Platen step.
        Return True
    End Function
#End Region

End Class
End Namespace

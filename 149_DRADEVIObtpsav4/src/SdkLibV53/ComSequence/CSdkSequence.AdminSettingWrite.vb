#Region "Option"

Option Strict On
Option Explicit On

#End Region ' Option

#Region "Imports"

Imports System
Imports System.Linq

Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataUtil

Imports DRADEVIO.bt.psa.v4.ConversionAPI
Imports DRADEVIO.bt.psa.v4.SdkLibV53
Imports DRADEVIO.bt.psa.v4.SdkLibV53.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence.SdkLibResources
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV53
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.[Equals]
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV53.Device.Option
Imports DRADEVIO.bt.psa.v4.DataObjectV53.CerificationData

#End Region ' Imports

Namespace SdkLibV53.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Fields"
#End Region

#Region "Properties"
        ''' <summary>
        ''' Raised only by WriteTsiSetting in this file, once per Tsi entry it sends, with a
        ''' progress string such as the resource text followed by "2/5".
        ''' </summary>
        Public Event NowExcutingStatus As NowExcutingStatusEventHandler

#End Region ' Properties

#Region "Method"
        ''' <summary>
        ''' AbbrScan PermanentSetting データ書き込み処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function WriteAbbrScanSetting() As Boolean
            ' The mode and time values are passed to every m_Req.Request call in this file as
            ' zero.
            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            ' Null チェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan Is Nothing Then
                Return True
            End If

            ' Any exception from building, sending or parsing is caught below, logged as a failure
            ' and turned into False.
            Try
                ' Both the new Scan settings from DeviceData and the Scan settings held in
                ' DeviceDataB02 are passed in, so the fragment can depend on both.
                Dim strAppReq As String = CMessageUtility.GetPermanentSettingAbbrScanMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Scan, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Scan, m_MessageNamespace)
                ' An empty fragment means the builder found nothing to send; the method returns
                ' True without a request.
                If strAppReq.Length = 0 Then
                    Return True
                End If
                ' RequestItem comes first in this envelope, then OperatorInfo, then LockKey, then
                ' the settings fragment. The request carries whatever m_AuthKey and m_LockKey hold
                ' at this moment.
                Dim SetAbbrScanSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Scan</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAppReq)
                myLogger.XmlLog("WriteAbbrScanSetting_In", SetAbbrScanSetting)
                Dim sSetDevicePermanentSettingResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, SetAbbrScanSetting)
                myLogger.XmlLog("WriteAbbrScanSetting_Out", sSetDevicePermanentSettingResponse)
                ' m_Response holds only the raw reply of the latest request, whether it succeeded
                ' or not.
                m_Response = sSetDevicePermanentSettingResponse
                If CMessageUtility.IsAck(sSetDevicePermanentSettingResponse, m_MessageNamespace) Then
                    ' Success and failure entries for this method are written under the label
                    ' WriteScanSetting, while the XML log uses WriteAbbrScanSetting.
                    Me.log("WriteScanSetting", True)
                Else
                    ' On a negative reply the fault is parsed into m_Fault first, and
                    ' GetOpenApiError is called right after; every failure branch in this file
                    ' follows that order.
                    m_Fault = CMessageUtility.GetFault(sSetDevicePermanentSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteScanSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteScanSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Fax PermanentSetting データ書き込み処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function WriteFaxSetting() As Boolean
            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            ' Null チェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax Is Nothing Then
                Return True
            End If

            Try
                Dim strAppReq As String
                ' The Fax fragment also depends on IsMonoMachine. Unlike AbbrScan, no
                ' empty-fragment check follows, so a request is always sent once the Fax section
                ' exists.
                strAppReq = CMessageUtility.GetPermanentSettingFaxMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Fax, m_MessageNamespace, Me.m_targetDevice.IsMonoMachine)
                ' The envelope layout is the same as for AbbrScan: RequestItem Fax, then AuthKey,
                ' then LockKey, then the fragment.
                Dim SetFaxSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Fax</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAppReq)
                myLogger.XmlLog("WriteFaxSetting_In", SetFaxSetting)
                Dim sSetDevicePermanentSettingResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, SetFaxSetting)
                myLogger.XmlLog("WriteFaxSetting_Out", sSetDevicePermanentSettingResponse)
                m_Response = sSetDevicePermanentSettingResponse
                ' A positive reply is logged and the method falls through to Return True. A
                ' negative reply stops it with False after m_Fault is filled.
                If CMessageUtility.IsAck(sSetDevicePermanentSettingResponse, m_MessageNamespace) Then
                    Me.log("WriteFaxSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sSetDevicePermanentSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteFaxSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WriteFaxSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Power PermanentSetting データ書き込み処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function WritePowerSetting() As Boolean
            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            ' Null チェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power Is Nothing Then
                Return True
            End If

            Try
                ' The Power fragment is built only from DeviceData, and it is sent even if it
                ' turns out empty.
                Dim strAppReq As String = CMessageUtility.GetPermanentSettingPowerMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Power, m_MessageNamespace)
                Dim SetPowerSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Power</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAppReq)
                myLogger.XmlLog("WritePowerSetting_In", SetPowerSetting)
                Dim sSetDevicePermanentSettingResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, SetPowerSetting)
                myLogger.XmlLog("WritePowerSetting_Out", sSetDevicePermanentSettingResponse)
                m_Response = sSetDevicePermanentSettingResponse
                ' The result handling matches the other permanent-setting writers: log on success,
                ' and on a negative reply fill the fault, log and return False.
                If CMessageUtility.IsAck(sSetDevicePermanentSettingResponse, m_MessageNamespace) Then
                    Me.log("WritePowerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sSetDevicePermanentSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WritePowerSetting", False)
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("WritePowerSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DeviceInfoDetail Version データ取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_FwVersion() As Boolean
            ' Get requests carry only the AuthKey. No LockKey is included, unlike the write
            ' requests.
            Dim sEventMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Version</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim iRetMode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0
            Try
                ' Version取得(全件取得)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_In", sEventMessage)
                Dim sDeviceInfoDetailResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", iRetMode_dummy, iTime_dummy, sEventMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_FwVersion_Out", sDeviceInfoDetailResponse)
                m_Response = sDeviceInfoDetailResponse
                If CMessageUtility.IsAck(sDeviceInfoDetailResponse, m_MessageNamespace) Then
                    ' SetFwVersion fills DeviceGeneralInfo in DeviceDataB02. m_ProductName is
                    ' copied from it only when SetFwVersion returns True; otherwise the method
                    ' returns False and leaves m_ProductName as it was.
                    If CMessageUtility.SetFwVersion(sDeviceInfoDetailResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo) Then
                        m_ProductName = Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.DeviceGeneralInfo.ProductName
                    Else
                        Return False
                    End If
                Else
                    ' None of the DeviceInfoDetail readers calls Me.log, so a failure shows up
                    ' only in the XML log, m_Fault and the return value.
                    m_Fault = CMessageUtility.GetFault(sDeviceInfoDetailResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                ' Exceptions are swallowed here without any log entry.
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DeviceInfoDetail Sensor データ取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_Sensor() As Boolean
            ' The reply to this Sensor request is parsed into DeviceDetailInfo of DeviceDataB02.
            Dim sEventMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Sensor</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim iRetMode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0
            Try
                ' Sensor取得(全件取得)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_In", sEventMessage)
                Dim sDeviceInfoDetailResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", iRetMode_dummy, iTime_dummy, sEventMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_Sensor_Out", sDeviceInfoDetailResponse)
                m_Response = sDeviceInfoDetailResponse
                If CMessageUtility.IsAck(sDeviceInfoDetailResponse, m_MessageNamespace) Then
                    ' The result of SetSensorColorSpace is not consulted, so an acknowledged reply
                    ' always ends in True.
                    CMessageUtility.SetSensorColorSpace(sDeviceInfoDetailResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo)
                Else
                    m_Fault = CMessageUtility.GetFault(sDeviceInfoDetailResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DeviceInfoDetail WebDav データ取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetDeviceInfoDetail_WebDav() As Boolean
            ' The reply to this WebDav request is parsed into the NetworkSetting of DeviceDataB02,
            ' not into DeviceDetailInfo.
            Dim sEventMessage As String = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>WebDav</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
            Dim iRetMode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0
            Try
                ' WebDav データ取得処理
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_In", sEventMessage)
                Dim sDeviceInfoDetailResponse As String = m_Req.Request("AppReqGetDeviceInfoDetail", iRetMode_dummy, iTime_dummy, sEventMessage)
                myLogger.XmlLog("GetDeviceInfoDetail_WebDav_Out", sDeviceInfoDetailResponse)
                m_Response = sDeviceInfoDetailResponse
                If CMessageUtility.IsAck(sDeviceInfoDetailResponse, m_MessageNamespace) Then
                    ' As with Sensor, an acknowledged reply returns True whatever
                    ' SetWebDavSettingEnable does with it.
                    CMessageUtility.SetWebDavSettingEnable(sDeviceInfoDetailResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(sDeviceInfoDetailResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DevicePermanentSetting Admin 取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetAdminPermanentSetting() As Boolean
            ' In the get-permanent envelope, OperatorInfo comes before RequestItem.
            Dim sGetDevicePermanentSetting As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Admin</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0
            Try
                ' Admin取得処理
                myLogger.XmlLog("GetAdminPermanentSetting_In", sGetDevicePermanentSetting)
                Dim sGetDevicePermanentSettingResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, sGetDevicePermanentSetting)
                myLogger.XmlLog("GetAdminPermanentSetting_Out", sGetDevicePermanentSettingResponse)
                m_Response = sGetDevicePermanentSettingResponse
                If CMessageUtility.IsAck(sGetDevicePermanentSettingResponse, m_MessageNamespace) Then
                    ' The Admin section of DeviceDataB02 is filled from the reply. A True result
                    ' is logged as success.
                    If CMessageUtility.SetAdminPermanentSetting(sGetDevicePermanentSettingResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Admin) Then
                        Me.log("GetAdminPermanentSetting", True)
                    Else
                        ' When parsing fails, False is returned with no log entry, no fault and no
                        ' change to LastError.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sGetDevicePermanentSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("GetAdminPermanentSetting", False)
                    ' LastError is set to GETCONFIG only for a negative reply, after the fault has
                    ' been read and logged.
                    Me.LastError = ESDKLIBERROR.GETCONFIG
                    Return False
                End If
                Return True
            Catch ex As Exception
                Me.log("GetAdminPermanentSetting", False)
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DevicePermanentSetting Security 取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_Security() As Boolean
            Dim sEventMessage As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Security</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
            Dim iRetMode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0
            Try
                ' Security取得処理
                myLogger.XmlLog("GetDevicePermanentSetting_Security_In", sEventMessage)
                Dim sDeviceInfoDetailResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iRetMode_dummy, iTime_dummy, sEventMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_Security_Out", sDeviceInfoDetailResponse)
                m_Response = sDeviceInfoDetailResponse
                If CMessageUtility.IsAck(sDeviceInfoDetailResponse, m_MessageNamespace) Then
                    ' The Security section of DeviceDataB02 receives the parsed reply. The empty
                    ' branch is the success path, which continues to Return True.
                    If CMessageUtility.SetSecuritySetting(sDeviceInfoDetailResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Security) Then
                        ' Nop
                    Else
                        ' A parse failure returns False without setting m_Fault, since the reply
                        ' itself was acknowledged.
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(sDeviceInfoDetailResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' DevicePermanentSetting Refer Licence 取得処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function GetDevicePermanentSetting_ReferLicence() As Boolean
            ' On devices where IsSupportReferLicence is False, no request is sent and True is
            ' returned. The caller cannot tell this case apart from a successful read.
            If Me.IsSupportReferLicence() = False Then
                Return True
            End If

            Dim sEventMessage As String = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>ReferLicence</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)

            Dim iRetMode_dummy As Integer = 0
            ' iResult receives the value returned by SetReferLicenceSetting; the return value of
            ' this method does not depend on it.
            Dim iResult As Integer
            Dim iTime_dummy As Integer = 0

            Try
                ' Refer Licence 取得処理
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_In", sEventMessage)
                Dim sDeviceInfoDetailResponse As String = m_Req.Request("AppReqGetDevicePermanentSetting", iRetMode_dummy, iTime_dummy, sEventMessage)
                myLogger.XmlLog("GetDevicePermanentSetting_ReferLicence_Out", sDeviceInfoDetailResponse)
                m_Response = sDeviceInfoDetailResponse

                If CMessageUtility.IsAck(sDeviceInfoDetailResponse, m_MessageNamespace) Then
                    ' The setting is replaced with a fresh CReferLicenceSetting before parsing, so
                    ' no data from an earlier read stays in DeviceDataB02.
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = Nothing
                    Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting = New CReferLicenceSetting
                    iResult = CMessageUtility.SetReferLicenceSetting(sDeviceInfoDetailResponse, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting)
                Else
                    ' The fault handling has its own Try. If reading the fault or GetOpenApiError
                    ' throws, only LastError is set to GET_REFERLICENCESETTING, and the outer
                    ' handler is not reached.
                    Try
                        m_Fault = CMessageUtility.GetFault(sDeviceInfoDetailResponse, m_MessageNamespace)
                        GetOpenApiError()
                    Catch ex As Exception
                        Me.LastError = ESDKLIBERROR.GET_REFERLICENCESETTING
                    End Try
                End If
                ' Both an acknowledged and a negative reply end here with True. False comes only
                ' from an exception outside the inner fault handler.
                Return (True)
            Catch ex As Exception
                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' DevicePermanentSetting Refer Licence 書き込み処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function WriteDevicePermanentSetting_ReferLicence() As Boolean
            ' Writing is skipped with True on devices that do not support ReferLicence, in the
            ' same way as the reader above.
            If Me.IsSupportReferLicence() = False Then
                Return True
            End If

            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            ' Null チェック
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting Is Nothing Then
                Return (True)
            End If

            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList Is Nothing Then
                Return (True)
            End If

            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting.ReferLicenceGroupList.Count = 0 Then
                Return (True)
            End If

            Try
                ' Only the DeviceData setting is used to build the fragment. No comparison with
                ' DeviceDataB02 is made.
                Dim strAppReq As String = CMessageUtility.GetReferLicenceSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.ReferLicenceSetting, m_MessageNamespace)
                ' In this envelope RequestItem follows LockKey, while the Scan, Fax, Power,
                ' WeeklyTimer and Tsi writers put RequestItem first.
                Dim strSendMsg As String = String.Format("<AppReqSetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><RequestItem>ReferLicence</RequestItem>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAppReq)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_In", strSendMsg)
                Dim sSetDevicePermanentSettingResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, strSendMsg)
                myLogger.XmlLog("WriteDevicePermanentSetting_ReferLicence_Out", sSetDevicePermanentSettingResponse)
                m_Response = sSetDevicePermanentSettingResponse
                If CMessageUtility.IsAck(sSetDevicePermanentSettingResponse, m_MessageNamespace) Then
                    ' Entries are logged under WriteReferLicenceSetting, not the method name.
                    Me.log("WriteReferLicenceSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(sSetDevicePermanentSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteReferLicenceSetting", False)
                    Return (False)
                End If
                Return (True)
            Catch ex As Exception
                Me.log("WriteReferLicenceSetting", False)
                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' 週間タイマー書込み
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function WriteWeeklyTimerSetting() As Boolean

            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            ' Null チェック
            If Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer Is Nothing Then
                Return (True)
            End If

            Try
                ' The whole weekly timer section from DeviceData goes into one request. It is not
                ' compared with DeviceDataB02.
                Dim strAppReq As String = CMessageUtility.GetPermanentSettingWeeklyTimerMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WeeklyTimer, m_MessageNamespace)

                Dim sSetWeeklyTimerSetting As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>WeeklyTimer</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, strAppReq)
                myLogger.XmlLog("WriteWeeklyTimerSetting_In", sSetWeeklyTimerSetting)
                Dim WriteWeeklyTimerSettingResponse As String = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTime_dummy, sSetWeeklyTimerSetting)
                myLogger.XmlLog("WriteWeeklyTimerSetting_Out", WriteWeeklyTimerSettingResponse)
                m_Response = WriteWeeklyTimerSettingResponse

                ' Failure handling matches the other writers: on a negative reply, m_Fault,
                ' GetOpenApiError and a failure log, then False.
                If CMessageUtility.IsAck(WriteWeeklyTimerSettingResponse, m_MessageNamespace) Then
                    Me.log("WriteWeeklyTimerSetting", True)
                Else
                    m_Fault = CMessageUtility.GetFault(WriteWeeklyTimerSettingResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Me.log("WriteWeeklyTimerSetting", False)
                    Return (False)
                End If
                Return (True)
            Catch ex As Exception
                Me.log("WriteWeeklyTimerSetting", False)
                Return (False)
            End Try
        End Function

        ''' <summary>
        ''' Tsi データ書き込み処理
        ''' </summary>
        ''' <returns>正常終了時 true、異常終了時 false を返します。</returns>
        ''' <remarks></remarks>
        Public Function WriteTsiSetting() As Boolean
            Dim iRetmode_dummy As Integer = 0
            Dim iTiem_dummy As Integer = 0
            Dim iCnt As Integer
            ' Null チェック
            If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi Is Nothing Then
                Return True
            End If

            Dim sTsiSetting As String
            Dim strSetTsiSetting As String
            ' The progress text is the WriteTsiSettingMsg resource followed by the 1-based entry
            ' index and "/count". With five entries where only the second differs, a single event
            ' with "...2/5" is raised.
            Dim strSetStatus As String = CResourceUtility.GetResourceMessage("WriteTsiSettingMsg")
            Dim strCount As String
            ' The count in the progress text is the full list size, including entries that are
            ' skipped as unchanged.
            strCount = "/" & CStr(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count)
            Dim sSetTsiSettingResponse As String

            Try
                ' Tsi
                For iCnt = 0 To Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList.Count - 1
                    ' チェック
                    If Not (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(iCnt).Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(iCnt))) Then
                        ' 進捗状況 - イベント発行
                        RaiseEvent NowExcutingStatus(strSetStatus & CStr(iCnt + 1) & strCount)
                        ' Only entries that are not Equal to the DeviceDataB02 entry at the same
                        ' index reach here. The loop therefore relies on DeviceDataB02 having an
                        ' entry at every index of the DeviceData list.
                        sTsiSetting = CMessageUtility.GetTsiSettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiList(iCnt), m_MessageNamespace)
                        strSetTsiSetting = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sTsiSetting)
                        myLogger.XmlLog("WriteTsiSetting_In", strSetTsiSetting)
                        ' Each changed entry is sent as its own request, so an entry-count of n
                        ' can produce up to n round trips.
                        sSetTsiSettingResponse = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTiem_dummy, strSetTsiSetting)
                        myLogger.XmlLog("WriteTsiSetting_Out", sSetTsiSettingResponse)
                        m_Response = sSetTsiSettingResponse
                        If CMessageUtility.IsAck(sSetTsiSettingResponse, m_MessageNamespace) Then
                            Me.log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(sSetTsiSettingResponse, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("WriteTsiSetting", False)
                            ' The first negative reply ends the whole method. Entries already
                            ' acknowledged earlier in this or the first loop stay written on the
                            ' device.
                            Return False
                        End If
                    End If
                Next
                ' TsiConfiguration2 entries go out with the same Tsi request item but are built by
                ' GetTsi2SettingMessage. The progress text shows this list's own count.
                strCount = "/" & CStr(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count)
                ' Progress numbering restarts at 1 for this second list, and the index-by-index
                ' comparison with DeviceDataB02 applies here too.
                For iCnt = 0 To Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList.Count - 1
                    ' チェック
                    If Not (Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(iCnt).Equals(Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(iCnt))) Then
                        ' 進捗状況 - イベント発行
                        RaiseEvent NowExcutingStatus(strSetStatus & CStr(iCnt + 1) & strCount)
                        sTsiSetting = CMessageUtility.GetTsi2SettingMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Tsi.TsiConfiguration2.TsiList(iCnt), m_MessageNamespace)
                        strSetTsiSetting = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>Tsi</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, sTsiSetting)
                        myLogger.XmlLog("WriteTsiSetting_In", strSetTsiSetting)
                        sSetTsiSettingResponse = m_Req.Request("AppReqSetDevicePermanentSetting", iRetmode_dummy, iTiem_dummy, strSetTsiSetting)
                        myLogger.XmlLog("WriteTsiSetting_Out", sSetTsiSettingResponse)
                        m_Response = sSetTsiSettingResponse
                        If CMessageUtility.IsAck(sSetTsiSettingResponse, m_MessageNamespace) Then
                            Me.log("WriteTsiSetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(sSetTsiSettingResponse, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("WriteTsiSetting", False)
                            Return False
                        End If
                    End If
                Next
                ' True is returned when every differing entry in both lists was acknowledged,
                ' which includes the case where no entry differed and nothing was sent.
                Return True
            Catch ex As Exception
                Me.log("WriteTsiSetting", False)
                Return False
            End Try

        End Function

        ''' <summary>
        ''' 稼働日書き込み(SetWorkingDaySetting)
        ''' </summary>
        ''' <returns>成否</returns>
        ''' <remarks></remarks>
        Public Function WriteWorkingDaySetting() As Boolean
            Dim iRetmode_dummy As Integer = 0
            Dim iTime_dummy As Integer = 0

            Dim sSetWorkingDaySetting As String
            ' This method has no null check and no exception handler, unlike the others in this
            ' file, so any exception from building or sending a request reaches the caller.
            With Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting
                ' The start and end year and month come from WorkingDaySettingList and set the
                ' range of months sent below.
                Dim iSY As Integer = .WorkingDaySettingList.GetStartYear
                Dim iSM As Integer = .WorkingDaySettingList.GetStartMonth
                Dim iEY As Integer = .WorkingDaySettingList.GetEndYear
                Dim iEM As Integer = .WorkingDaySettingList.GetEndMonth
                ' The month range wraps across years. From month 11 of one year to month 2 of the
                ' next, requests go out for months 11 and 12, then 1 and 2. If the start year is
                ' after the end year, nothing is sent and True is returned.
                For year As Integer = iSY To iEY
                    ' One request is sent per (year, month) pair, from iSM of iSY through iEM of iEY.
                    ' With iSY = iEY, iSM = 4 and iEM = 6, three requests go out for months 4, 5
                    ' and 6.
                    For month As Integer = If(year = iSY, iSM, 1) To If(year = iEY, iEM, 12)
                        Dim sWorkingDaySettingResponse As String
                        ' GetMonthlySetting picks the entries for the current year and month, and
                        ' they are turned into the fragment for that single month.
                        Dim sAppReq As String = CMessageUtility.GetWorkingDaySettingListMessage(Me.m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList.GetMonthlySetting(year, month), m_MessageNamespace)
                        ' Year and month are written as plain integers into their own elements,
                        ' ahead of the monthly fragment. This request type is
                        ' AppReqSetWorkingDaySetting rather than the permanent-setting request.
                        sSetWorkingDaySetting = String.Format("<AppReqSetWorkingDaySetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey><Year>{2}</Year><Month>{3}</Month>{4}</AppReqSetWorkingDaySetting>", m_AuthKey, m_LockKey, year, month, sAppReq)
                        myLogger.XmlLog("WriteWorkingDaySetting_In", sSetWorkingDaySetting)
                        sWorkingDaySettingResponse = m_Req.Request("AppReqSetWorkingDaySetting", iRetmode_dummy, iTime_dummy, sSetWorkingDaySetting)
                        myLogger.XmlLog("WriteWorkingDaySetting_Out", sWorkingDaySettingResponse)
                        m_Response = sWorkingDaySettingResponse
                        If CMessageUtility.IsAck(sWorkingDaySettingResponse, m_MessageNamespace) Then
                            Me.log("WriteWorkingDaySetting", True)
                        Else
                            m_Fault = CMessageUtility.GetFault(sWorkingDaySettingResponse, m_MessageNamespace)
                            GetOpenApiError()
                            Me.log("WriteWorkingDaySetting", False)
                            ' A negative reply for any month stops the loop at once. Months sent
                            ' before it stay applied, and later months are not sent.
                            Return (False)
                        End If
                    Next month
                Next year
            End With
            ' Reached only when every month in the range was acknowledged, or when the range was
            ' empty.
            Return (True)
        End Function

#End Region ' Method

    End Class ' CSdkSequence
End Namespace ' DRADEVIO.bt.psa.v4.SdkLibV53.ComSequence

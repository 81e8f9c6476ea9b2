' Reads device settings over XML requests and stores the parsed results in the admin-setting data
' of m_targetDevice. Each reader builds a request carrying m_AuthKey, logs it with the key masked,
' sends it through m_Req.Request, logs the raw reply and keeps it in m_Response, then asks
' CMessageUtility whether the reply is an acknowledgement. On an acknowledgement a CMessageUtility
' setter parses the reply into the matching NetworkSetting or PermanentSetting object; on a fault
' m_Fault is filled and GetOpenApiError is called. Readers catch exceptions and report failure as
' a False result, so callers chain them with If Not ... Return False. GetAdminData and
' GetAdminDataCommon run such chains in a fixed order and set the read flags only when every step
' succeeds, while their StringCollection overloads only append reader names to the list passed in.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Data.Util
Imports DRADEVIO.bt.psa.v4.DataObjectV515s
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.AdminSetting.Permanent.Parameter
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Application
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Application.Collection
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Application.Setting
Imports System.Collections.Specialized
Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Application.Information
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger

Namespace SdkLibV515s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "GetNetworkSetting(Port)"

        ''' <summary>
        ''' Asks for the RawPort item through AppReqGetDeviceInfoDetail and parses it into
        ''' NetworkSetting. Returns True only for an acknowledged reply whose parsing does not
        ''' throw. A fault reply fills m_Fault and calls GetOpenApiError before returning False. An
        ''' exception from the request, the logging or the parsing is caught and turned into False.
        ''' </summary>
        Public Function GetNetworkSetting_RawPort() As Boolean

            ' Request and reply are plain XML strings here; no document object is built in this
            ' method, and reading the reply is left to CMessageUtility.
            Dim strReq As String
            Dim strRes As String

            ' The AuthKey element text built here must match the string the log call rebuilds for
            ' masking; changing the element layout in one place but not the other would log the
            ' key unmasked.
            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>RawPort</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            ' Every request in this file passes zero for both the category and item arguments of
            ' m_Req.Request.
            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_RawPort_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                ' In every call in this file, the first argument matches the root element of
                ' strReq; the device-info-detail readers all send AppReqGetDeviceInfoDetail and
                ' differ only in RequestItem and in the setter that reads the reply.
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                ' The reply is logged in full, with no masking.
                myLogger.XmlLog("GetNetworkSetting_RawPort_Out", strRes)

                ' m_Response is stored before the acknowledgement check, so it holds the raw reply
                ' on both the success and fault paths until the next reader overwrites it.
                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The setter's result is not tested, so once IsAck is True this method returns
                    ' True unless parsing throws.
                    CMessageUtility.SetDeviceNetworkSetting_RawPort(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    ' m_Fault is assigned before GetOpenApiError runs, so keep this order if that
                    ' method is changed to read m_Fault.
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    ' This reader leaves LastError unchanged on every failure path.
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(SLP)"

        ''' <summary>
        ''' Same request, logging and parsing path as GetNetworkSetting_RawPort, with RequestItem
        ''' Slp and SetDeviceNetworkSetting_Slp as the parser.
        ''' </summary>
        Public Function GetNetworkSetting_Slp() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>Slp</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Slp_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_Slp_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Slp(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(Smime)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem Smime and
        ''' SetDeviceNetworkSetting_Smime parsing into the same NetworkSetting object.
        ''' </summary>
        Public Function GetNetworkSetting_Smime() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>Smime</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Smime_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_Smime_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Smime(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(SNMP)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem Snmp; only an exception or a
        ''' fault reply gives False.
        ''' </summary>
        Public Function GetNetworkSetting_Snmp() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>Snmp</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_Snmp_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_Snmp_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_Snmp(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(TcpipGeneral)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem TcpipGeneral and
        ''' SetDeviceNetworkSetting_TcpipGeneral as the parser.
        ''' </summary>
        Public Function GetNetworkSetting_TcpipGeneral() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>TcpipGeneral</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_TcpipGeneral_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpipGeneral(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(TcpSocket)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem TcpSocket and
        ''' SetDeviceNetworkSetting_TcpSocket as the parser.
        ''' </summary>
        Public Function GetNetworkSetting_TcpSocket() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>TcpSocket</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_TcpSocket_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_TcpSocket(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(SingleSignOnService)"

        ''' <summary>
        ''' Reads the SingleSignOnService item through AppReqGetDevicePermanentSetting rather than
        ''' the device-info-detail request the other network readers use, and stores it in
        ''' NetworkSetting. Here RequestItem follows OperatorInfo inside the request element.
        ''' </summary>
        Public Function GetNetworkSetting_SingleSignOnService() As Boolean

            Dim strRes As String

            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<RequestItem>SingleSignOnService</RequestItem>" & _
                                       "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim itemcode As Integer = 0

            Try
                ' The log tags carry the GetDevicePermanentSetting_ prefix, so entries for this
                ' reader appear under that name rather than under GetNetworkSetting_.
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", category, itemcode, strReq)
                myLogger.XmlLog("GetDevicePermanentSetting_SingleSignOnService_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' Unlike the other network readers in this file, this one checks the setter's
                    ' Boolean result. A False returns False with no fault recorded and m_Response
                    ' still holding the acknowledged reply.
                    If CMessageUtility.SetDeviceNetworkSetting_SingleSignOnService(strRes, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting) Then
                    Else
                        Return False
                    End If
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If
            Catch ex As Exception
                Return False
            End Try

            ' Reached only when the reply was acknowledged and the setter returned True.
            Return True

        End Function

#End Region

#Region "GetNetworkSetting(WebService)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem WebService and
        ''' SetDeviceNetworkSetting_WebService as the parser.
        ''' </summary>
        Public Function GetNetworkSetting_WebService() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>WebService</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_WebService_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_WebService_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_WebService(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetNetworkSetting(WindowsNetwork)"

        ''' <summary>
        ''' Same path as GetNetworkSetting_RawPort, with RequestItem WindowsNetwork and
        ''' SetDeviceNetworkSetting_WindowsNetwork as the parser.
        ''' </summary>
        Public Function GetNetworkSetting_WindowsNetwork() As Boolean

            Dim strReq As String
            Dim strRes As String

            strReq = String.Format("<AppReqGetDeviceInfoDetail>" & _
                                       "<RequestItem>WindowsNetwork</RequestItem>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "</AppReqGetDeviceInfoDetail>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim item As Integer = 0

            Try
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDeviceInfoDetail", category, item, strReq)
                myLogger.XmlLog("GetNetworkSetting_WindowsNetwork_Out", strRes)

                m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    CMessageUtility.SetDeviceNetworkSetting_WindowsNetwork(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting)
                Else
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

#End Region

#Region "GetAdminData"

        ''' <summary>
        ''' Sends no device requests. It appends reader names to appNameList in a fixed order, lets
        ''' the GetNetworkSetting(appNameList) overload add its names between ReferLicence and
        ''' GetAuthCapability, and always returns True.
        ''' </summary>
        Public Function GetAdminData(ByRef appNameList As StringCollection) As Boolean

            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetPowerSetting")
            appNameList.Add("GetWeeklyTimerSetting")
            appNameList.Add("GetWorkingDaySetting")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            ' Names added by this overload land in the middle of the list, so their position
            ' relative to the surrounding entries follows from this call's place in the sequence.
            GetNetworkSetting(appNameList)
            appNameList.Add("GetAuthCapability")
            appNameList.Add("GetDevicePermanentSetting_Authentication")

            appNameList.Add("GetDeviceInfoDetail_Ieee8021x")
            appNameList.Add("GetDeviceInfoDetail_CertificateVerification")
            appNameList.Add("GetDeviceInfoDetail_Ssdp")
            appNameList.Add("GetDeviceInfoDetail_Bmlinks")

            ' Both read flags are set as soon as the names are appended, before any of the listed
            ' readers has run.
            Me.m_IsReadedAdminSet = True
            Me.m_IsReadedNetWorkSet = True

            Return True
        End Function

        ''' <summary>
        ''' Runs the readers one after another and stops at the first one that returns False, so
        ''' settings belonging to later steps keep whatever values they had before.
        ''' m_IsReadedAdminSet and m_IsReadedNetWorkSet become True only after every step succeeds.
        ''' </summary>
        Public Function GetAdminData() As Boolean

            If Not GetDeviceInfoDetail_System() Then
                Return False
            End If
            If Not GetAdminPermanentSetting() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Scan() Then
                Return False
            End If
            ' This step runs in this method but is not among the names appended by
            ' GetAdminData(appNameList).
            If Not GetDevicePermanentSetting_Fax() Then
                Return False
            End If

            If Not GetPowerSetting() Then
                Return False
            End If
            If Not GetWeeklyTimerSetting() Then
                Return False
            End If
            If Not GetWorkingDaySetting() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_ReferLicence() Then
                Return False
            End If
            ' This is the parameterless GetNetworkSetting overload; GetAdminData(appNameList) uses
            ' the list overload at the same position.
            If Not GetNetworkSetting() Then
                Return False
            End If
            ' The last three steps overwrite LastError with a step-specific code, replacing any
            ' code the called reader may have stored; earlier steps leave LastError to the reader
            ' itself.
            If Not Me.GetAuthCapability() Then
                Me.LastError = ESDKLIBERROR.GETAUTH_CAPA
                Return False
            End If
            If Not Me.GetDevicePermanentSetting_Authentication() Then
                Me.LastError = ESDKLIBERROR.GETAUTH
                Return False
            End If

            If Not Me.GetBoxPermanentSetting() Then
                Me.LastError = ESDKLIBERROR.GET_BOX
                Return False
            End If

            Me.m_IsReadedAdminSet = True
            Me.m_IsReadedNetWorkSet = True
            Return True
        End Function

#End Region

#Region "GetPowerSetting"
        ''' <summary>
        ''' Reads the Power permanent setting into PermanentSetting.Power. An acknowledged and
        ''' parsed reply logs success and returns True. If the setter returns False, the method
        ''' returns False with no log entry and no LastError. A fault reply fills m_Fault, calls
        ''' GetOpenApiError, logs failure and sets LastError to GET_POWER. An exception logs failure
        ''' without setting LastError.
        ''' </summary>
        Public Function GetPowerSetting() As Boolean
            Dim strRes As String

            ' In permanent-setting requests OperatorInfo comes first and RequestItem after it, the
            ' reverse of the device-info-detail requests above.
            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<RequestItem>Power</RequestItem>" & _
                                       "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim itemcode As Integer = 0

            Try
                myLogger.XmlLog("GetPowerSetting_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", category, itemcode, strReq)
                myLogger.XmlLog("GetPowerSetting_Out", strRes)
                ' Stored before the acknowledgement check, like the other readers, so a caller can
                ' inspect the fault reply after a False result.
                Me.m_Response = strRes

                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    If CMessageUtility.SetPowerSetting(strRes, m_MessageNamespace, Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Power) Then
                        log("GetPowerSetting", True)
                    Else
                        Return False
                    End If
                Else
                    Me.m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetPowerSetting", False)
                    LastError = ESDKLIBERROR.GET_POWER
                    Return False
                End If
            Catch ex As Exception
                log("GetPowerSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "GetWeeklyTimerSetting"
        ''' <summary>
        ''' Reads the WeeklyTimer permanent setting into PermanentSetting.WeeklyTimer, sending
        ''' BackUp set to true together with a BackUpPassword element. Only a fault reply sets
        ''' LastError, to GET_WEEKLYTIMER; an exception or a parser that returns False leaves it
        ''' unchanged.
        ''' </summary>
        Public Function GetWeeklyTimerSetting() As Boolean
            Dim strRes As String

            Dim strReq As String = String.Format("<AppReqGetDevicePermanentSetting>" & _
                                       "<OperatorInfo>" & _
                                       "<AuthKey>{0}</AuthKey>" & _
                                       "</OperatorInfo>" & _
                                       "<BackUp>true</BackUp>" & _
                                       "<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
                                       "<RequestItem>WeeklyTimer</RequestItem>" & _
                                       "</AppReqGetDevicePermanentSetting>", _
                                     m_AuthKey)

            Dim category As Integer = 0
            Dim itemcode As Integer = 0

            Try
                ' The AuthKey and BackUpPassword elements are replaced in the logged request; the
                ' rest of the XML is logged as is.
                myLogger.XmlLog("GetWeeklyTimerSetting_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>").Replace("<BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>", "<BackUpPassword>***</BackUpPassword>"))
                strRes = m_Req.Request("AppReqGetDevicePermanentSetting", category, itemcode, strReq)
                myLogger.XmlLog("GetWeeklyTimerSetting_Out", strRes)

                Me.m_Response = strRes
                If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                    ' The success entry is logged as soon as the reply is acknowledged, before
                    ' parsing, so a setter that returns False yields False after a success entry
                    ' has already been written.
                    log("GetWeeklyTimerSetting", True)
                    If CMessageUtility.SetWeeklyTimer(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WeeklyTimer) Then
                    Else
                        Return False
                    End If

                Else
                    Me.m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                    log("GetWeeklyTimerSetting", False)
                    LastError = ESDKLIBERROR.GET_WEEKLYTIMER
                    Return False
                End If

            Catch ex As Exception
                log("GetWeeklyTimerSetting", False)
                Return False
            End Try

            Return True
        End Function

#End Region

#Region "GetWorkingDaySetting"
        ''' <summary>
        ''' Fetches working-day settings month by month for three consecutive years starting at
        ''' getWorkingDayStartYear, sending one AppReqGetWorkingDaySetting request per month and
        ''' passing each reply to SetWorkingDaySetting with the shared WorkingDaySetting object. Any
        ''' failure stops both loops at once, so later months are not requested and whatever earlier
        ''' months stored is kept.
        ''' </summary>
        Public Function GetWorkingDaySetting() As Boolean
            Dim strReq As String = ""
            Dim strRes As String

            Dim category As Integer = 0
            Dim itemCode As Integer = 0

            Dim startYear As Integer = getWorkingDayStartYear()
            ' endYear is inclusive: for a start year Y the outer loop covers Y, Y+1 and Y+2, so a
            ' fully successful run sends 3 × 12 = 36 requests.
            Dim endYear As Integer = startYear + 3 - 1

            Try

                ' The list is replaced with a fresh empty collection before any request, so
                ' results from an earlier call are no longer reachable through
                ' WorkingDaySettingList, even if this call later fails.
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = Nothing
                m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting.WorkingDaySettingList = New CWorkingDaySettingCollection
                For Year As Integer = startYear To endYear
                    For Month As Integer = 1 To 12
                        strReq = ""
                        ' Year and Month are sent as plain integer text, so January is sent as 1,
                        ' not 01.
                        strReq = String.Format("<AppReqGetWorkingDaySetting>" & _
                                                   "<OperatorInfo>" & _
                                                   "<AuthKey>{0}</AuthKey>" & _
                                                   "</OperatorInfo>" & _
                                                   "<Year>{1}</Year>" & _
                                                   "<Month>{2}</Month>" & _
                                                   "</AppReqGetWorkingDaySetting>", _
                                                m_AuthKey, Year.ToString, Month.ToString)

                        myLogger.XmlLog("GetWorkingDaySetting_In", strReq.Replace("<AuthKey>" & m_AuthKey & "</AuthKey>", "<AuthKey>***</AuthKey>"))
                        strRes = m_Req.Request("AppReqGetWorkingDaySetting", category, itemCode, strReq)
                        myLogger.XmlLog("GetWorkingDaySetting_Out", strRes)

                        ' m_Response is overwritten each month, so after the loops it holds only
                        ' the reply for the final month of the last year, or the reply that
                        ' stopped the loop.
                        m_Response = strRes
                        If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                            ' A False from the setter returns at once without logging or setting
                            ' LastError, unlike the fault branch and the catch block.
                            If CMessageUtility.SetWorkingDaySetting(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.WorkingDaySetting) Then
                            Else
                                Return False
                            End If

                        Else
                            Me.m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                            GetOpenApiError()
                            log("GetWorkingDaySetting", False)
                            LastError = ESDKLIBERROR.GET_WORKINGDAY
                            Return False
                        End If
                    Next
                Next

                ' The success entry is written once, after all months have been processed, not
                ' once per month.
                log("GetWorkingDaySetting", True)
            Catch ex As Exception
                log("GetWorkingDaySetting", False)
                ' Unlike GetPowerSetting and GetWeeklyTimerSetting, the exception path here also
                ' sets LastError.
                LastError = ESDKLIBERROR.GET_WORKINGDAY
                Return False
            End Try

            Return True
        End Function

        ''' <summary>
        ''' Returns the year of the local system date through Today, so the three-year window moves
        ''' at the turn of the year and depends on the clock and time zone of the machine running
        ''' this code.
        ''' </summary>
        Protected Function getWorkingDayStartYear() As Integer
            Return Today.Year
        End Function

#End Region

#Region "GetAdminData(Common)"

        ''' <summary>
        ''' Appends the names of the common readers to appNameList without calling any of them,
        ''' marks admin settings as read, and always returns True; the network read flag is not
        ''' touched here.
        ''' </summary>
        Protected Function GetAdminDataCommon(ByRef appNameList As StringCollection) As Boolean

            appNameList.Add("GetSupportMessage")
            appNameList.Add("GetDeviceInfoDetail_FwVersion")
            appNameList.Add("GetDeviceInfo_SupportFunction")
            appNameList.Add("GetDeviceInfo_ExtensionFunction")
            appNameList.Add("GetDevicePermanentSetting_Fax")
            appNameList.Add("GetDevicePermanentSetting_NetworkFax")
            appNameList.Add("GetDevicePermanentSetting_IFax")
            appNameList.Add("GetDeviceInfo_Option")
            appNameList.Add("GetDeviceInfoDetail_MarketArea")
            appNameList.Add("GetDeviceStatus")
            appNameList.Add("GetCounter")
            appNameList.Add("GetAdminPermanentSetting")
            appNameList.Add("GetSystemSetting")
            appNameList.Add("GetDeviceInfoDetail_System")
            appNameList.Add("GetEnableFunctionInfo")
            appNameList.Add("GetEnableFunctionInfo2")
            appNameList.Add("GetDateTimeSetting")
            appNameList.Add("GetDevicePermanentSetting_Security")

            appNameList.Add("GetOperationLevelSetting")
            appNameList.Add("GetBoxConfiguration")
            appNameList.Add("GetConsumableList")
            appNameList.Add("GetCopyConfiguration")
            appNameList.Add("GetDevicePartsStatus")
            appNameList.Add("GetPanelSetting")
            appNameList.Add("GetStorageInf")
            appNameList.Add("GetDevicePermanentSetting_Tsi")
            appNameList.Add("GetDevicePermanentSetting_ReferLicence")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            ' StringCollection.Add keeps duplicates, so GetDevicePermanentSetting_Fax appears
            ' twice in this list. Names such as GetAdminPermanentSetting and
            ' GetDeviceInfoDetail_System appear again if GetAdminData(appNameList) also runs on
            ' the same list.
            appNameList.Add("GetDevicePermanentSetting_Fax")

            appNameList.Add("GetBoxPermanentSetting")

            appNameList.Add("GetDeviceInfoDetail_SystemConnection")

            ' Set as soon as the names are appended, before any listed reader has run.
            Me.m_IsReadedAdminSet = True

            Return True

        End Function

        ''' <summary>
        ''' Runs the common readers in order and returns False at the first failure without setting
        ''' LastError itself, so the error code is whatever the failing reader left.
        ''' </summary>
        Protected Function GetAdminDataCommon() As Boolean

            If Not GetSupportMessage() Then
                Return False
            End If
            If Not GetDeviceInfoDetail_FwVersion() Then
                Return False
            End If
            If Not GetDeviceInfo_SupportFunction() Then
                Return False
            End If
            If Not GetDeviceInfo_ExtensionFunction() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_NetworkFax() Then
                Return False
            End If
            ' The IFax read is skipped when IsSupportIfax is False, and a skipped read does not
            ' count as a failure. The flag is read at this point, after
            ' GetDeviceInfo_SupportFunction has returned True.
            If Me.m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SupportFunction.IsSupportIfax Then
                If Not GetDevicePermanentSetting_IFax() Then
                    Return False
                End If
            End If
            If Not GetDeviceInfo_Option() Then
                Return False
            End If
            If Not GetDeviceInfoDetail_MarketArea() Then
                Return False
            End If
            If Not GetDeviceStatus() Then
                Return False
            End If
            If Not GetCounter() Then
                Return False
            End If
            If Not GetAdminPermanentSetting() Then
                Return False
            End If
            If Not GetSystemSetting() Then
                Return False
            End If
            If Not GetDateTimeSetting() Then
                Return False
            End If
            If Not GetDevicePermanentSetting_Security() Then
                Return False
            End If

            If Not GetOperationLevelSetting() Then
                Return False
            End If

            If Not GetBoxConfiguration() Then
                Return False
            End If

            If Not GetConsumableList() Then
                Return False
            End If

            If Not GetCopyConfiguration() Then
                Return False
            End If

            If Not GetDevicePartsStatus() Then
                Return False
            End If

            If Not GetPanelSetting() Then
                Return False
            End If

            If Not GetStorageInf() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_Tsi() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_ReferLicence() Then
                Return False
            End If

            If Not GetDevicePermanentSetting_AuthDevice() Then
                Return False
            End If

            ' GetAdminData() also calls GetDevicePermanentSetting_Fax, so a caller running both
            ' methods sends the Fax request twice.
            If Not GetDevicePermanentSetting_Fax() Then
                Return False
            End If

            ' Only m_IsReadedAdminSet is set here; m_IsReadedNetWorkSet is set only by the
            ' GetAdminData overloads.
            Me.m_IsReadedAdminSet = True

            Return True
        End Function

#End Region


    End Class

End Namespace

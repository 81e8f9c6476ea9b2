' Adds device queries and one device update to the partial sequence class. Each call follows the
' same pattern: it formats an XML request around the current m_AuthKey, sends it through
' m_Req.Request, logs the request and the reply, and stores the raw reply in m_Response. On an
' acknowledged reply, a CMessageUtility setter parses the reply into the matching branch of
' m_targetDevice. On a non-ack reply, the fault goes to m_Fault, GetOpenApiError is called,
' LastError is set and the call returns False; an exception is only logged and returns False
' without touching LastError. The file also holds a string helper that cuts a tag element out of
' XML, and predicates over the device's simple authentication mode.
#Region " Imports "

Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Logger
Imports DRADEVIO.bt.psa.v4.SdkLibV515s.Utility

Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.Hdd



Imports DRADEVIO.bt.psa.v4.DataObjectV515s.Device.Box

Imports System.Xml

Imports System.Management

Imports ICSharpCode.SharpZipLib

#End Region

Namespace SdkLibV515s.ComSequence
Partial Public MustInherit Class CSdkSequence

#Region "Instance variable"


#End Region


#Region "Function : Get Device Parts Status : 5.1.1.1"

    '[5.1.1.1.3.1]
    Public Function GetDevicePartsStatus_Adf() As Boolean
        ' The request asks the device for the ADF part only. The four methods that follow are
        ' identical to this one apart from the RequestItem value, the log keys and the
        ' DevicePartStatus member they fill, so a change here usually has to be repeated in all
        ' five.
        Dim req As String = String.Format( _
           "<AppReqGetDevicePartsStatus>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "<RequestItem>Adf</RequestItem>" & _
           "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        ' The try block covers both the transport call and the parsing. Any exception from either
        ' is reported as the same connection failure, and m_Fault and LastError keep whatever
        ' values they held before.
        Try

            myLogger.XmlLog("GetDevicePartsStatus_Adf_In", req)
            Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetDevicePartsStatus_Adf_Out", response)
            ' m_Response is stored before the ack check, so after a failed call callers can still
            ' read the raw reply that caused the failure.
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                ' The setter writes into the existing Adf object on m_targetDevice. When parsing
                ' fails, the method returns False with no log entry and no LastError, which a
                ' caller cannot tell apart from a transport failure.
                If CMessageUtility.SetDevicePartsStatus_Adf(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.DevicePartStatus.Adf) = False Then
                    Return False
                End If

            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                ' GetOpenApiError runs after m_Fault is assigned, so it works from the fault of
                ' this reply and not from a stale one.
                GetOpenApiError()
                ' All five part-status methods log under the same key and log nothing on success,
                ' so the log does not show which part failed.
                log("GetDevicePartsStatus", False)

                ' Every part-status failure reports the GET_OPTION code, the same code used by
                ' GetConsumableList and GetProgramPageName.
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetDevicePartsStatus", False)
            Return False
        End Try
    End Function

    '[5.1.1.1.3.1]
    Public Function GetDevicePartsStatus_Platen() As Boolean
        ' Same flow as the ADF query, but the request item and the target object are the Platen
        ' status.
        Dim req As String = String.Format( _
           "<AppReqGetDevicePartsStatus>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "<RequestItem>Platen</RequestItem>" & _
           "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try

            myLogger.XmlLog("GetDevicePartsStatus_Platen_In", req)
            Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetDevicePartsStatus_Platen_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                If CMessageUtility.SetDevicePartsStatus_Platen(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.DevicePartStatus.Platen) = False Then
                    Return False
                End If

            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)

                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetDevicePartsStatus", False)
            Return False
        End Try
    End Function

    '[5.1.1.1.3.1]
    Public Function GetDevicePartsStatus_Hdd() As Boolean
        ' Same flow as the ADF query, but for the HDD part status.
        Dim req As String = String.Format( _
           "<AppReqGetDevicePartsStatus>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "<RequestItem>Hdd</RequestItem>" & _
           "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try

            myLogger.XmlLog("GetDevicePartsStatus_Hdd_In", req)
            Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetDevicePartsStatus_Hdd_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                If CMessageUtility.SetDevicePartsStatus_Hdd(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.DevicePartStatus.Hdd) = False Then
                    Return False
                End If

            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)

                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetDevicePartsStatus", False)
            Return False
        End Try
    End Function

    '[5.1.1.1.3.1]
    Public Function GetDevicePartsStatus_KeyDevice() As Boolean
        ' Same flow as the ADF query, but for the KeyDevice part status.
        Dim req As String = String.Format( _
           "<AppReqGetDevicePartsStatus>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "<RequestItem>KeyDevice</RequestItem>" & _
           "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try

            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_In", req)
            Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetDevicePartsStatus_KeyDevice_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                If CMessageUtility.SetDevicePartsStatus_KeyDevice(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.DevicePartStatus.KeyDevice) = False Then
                    Return False
                End If

            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)

                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetDevicePartsStatus", False)
            Return False
        End Try
    End Function

    '[5.1.1.1.3.1]
    Public Function GetDevicePartsStatus_Rds() As Boolean
        ' Same flow as the ADF query, but for the Rds part status.
        Dim req As String = String.Format( _
           "<AppReqGetDevicePartsStatus>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
               "<RequestItem>Rds</RequestItem>" & _
           "</AppReqGetDevicePartsStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try

            myLogger.XmlLog("GetDevicePartsStatus_Rds_In", req)
            Dim response As String = m_Req.Request("AppReqGetDevicePartsStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetDevicePartsStatus_Rds_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                If CMessageUtility.SetDevicePartsStatus_Rds(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.DevicePartStatus.Rds) = False Then
                    Return False
                End If

            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetDevicePartsStatus", False)

                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetDevicePartsStatus", False)
            Return False
        End Try
    End Function

#End Region


#Region "Function : Get Storage Setting : 5.1.2.1"

    ''' <summary>
    ''' Fetches the consumable section of the device detail info and parses it into
    ''' AdminDeviceInfo.ConsumableList. It logs under the GetStorageSetting key, so log entries do
    ''' not carry this method's name.
    ''' </summary>
    Public Function GetConsumableList() As Boolean

        ' Unlike the other requests in this file, this one also sends BackUp set to true with a
        ' BackUpPassword element alongside the Consumable request item.
        Dim req As String = String.Format( _
            "<AppReqGetDeviceInfoDetail>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>Consumable</RequestItem>" & _
                "<BackUp>true</BackUp><BackUpPassword>YOUR_BACKUP_PASSWORD</BackUpPassword>" & _
            "</AppReqGetDeviceInfoDetail>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try
            myLogger.XmlLog("GetConsumableList_In", req)
            Dim response As String = m_Req.Request("AppReqGetDeviceInfoDetail", startPos, maxItems, req)
            myLogger.XmlLog("GetConsumableList_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                If CMessageUtility.SetConsumableList(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.ConsumableList) = False Then
                    Return False
                End If

                ' Success is logged only after the parse has succeeded; a parse failure returns
                ' earlier with no log entry.
                log("GetStorageSetting", True)
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetStorageSetting", False)

                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetStorageSetting", False)
            Return False
        End Try

    End Function

#End Region


#Region "Function : Get Box Configuration Info : 5.1.3.1"

    ''' <summary>
    ''' Reads the box configuration into DeviceDataB02.DeviceBox.BoxConfigurationInfo. It is the
    ''' only query here whose failure code is GET_BOX_CONFIG.
    ''' </summary>
    Public Function GetBoxConfiguration() As Boolean

        ' The request carries no RequestItem, so the whole box configuration is asked for in one
        ' call.
        Dim req As String = String.Format( _
            "<AppReqGetBoxConfiguration>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
            "</AppReqGetBoxConfiguration>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try
            myLogger.XmlLog("GetBoxConfiguration_In", req)
            Dim response As String = m_Req.Request("AppReqGetBoxConfiguration", startPos, maxItems, req)
            myLogger.XmlLog("GetBoxConfiguration_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                ' The destination here lies under DeviceDataB02 rather than AdminDeviceInfo, where
                ' the part-status, consumable and counter results go.
                If CMessageUtility.SetBoxConfiguration(response, m_MessageNamespace, _
                   m_targetDevice.DeviceDataB02.DeviceBox.BoxConfigurationInfo) = False Then
                    Return False
                End If

                log("GetBoxConfiguration", True)
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxConfiguration", False)

                LastError = ESDKLIBERROR.GET_BOX_CONFIG
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetBoxConfiguration", False)
            Return False
        End Try

    End Function

#End Region

#Region "Function : Get Counter Information"

    ''' <summary>
    ''' Get Counter
    ''' </summary>
    ''' <returns>True = Success / False = Error</returns>
    ''' <remarks></remarks>
    Public Function GetCounter() As Boolean
        ' The total counter is read first, and the by-size read runs only if it succeeds. A
        ' failure in either call short-circuits with that call's own LastError value.
        If Not GetCounter_Total() Then Return False
        ' If this call fails, the totals already written into CounterInfo by the first call stay
        ' in place, so CounterInfo can end up half refreshed.
        If Not GetCounter_BySize() Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Get Counter (Total Count)
    ''' </summary>
    ''' <returns>True = Success / False = Error</returns>
    ''' <remarks></remarks>
    Public Function GetCounter_Total() As Boolean

        ' The total and by-size reads send the same message name and differ only in the
        ' RequestItem value.
        Dim req As String = String.Format( _
            "<AppReqGetCounterInfo>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>Total</RequestItem>" & _
            "</AppReqGetCounterInfo>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try
            myLogger.XmlLog("GetCounter_Total_In", req)
            Dim response As String = m_Req.Request("AppReqGetCounterInfo", startPos, maxItems, req)
            myLogger.XmlLog("GetCounter_Total_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' Both counter setters write into the same CounterInfo object, each filling its
                ' own part of it.
                If CMessageUtility.SetCounter_Total(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                    Return False
                End If
                log("GetCounterTotal", True)
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetCounterTotal", False)
                ' Failures are split by request item, so a caller can use LastError to tell a
                ' total-counter failure from a by-size failure.
                LastError = ESDKLIBERROR.GET_COUNTER_TOTAL
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetCounterTotal", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Get Counter (Color/BW by Page Size Count)
    ''' </summary>
    ''' <returns>True = Success / False = Error</returns>
    ''' <remarks></remarks>
    Public Function GetCounter_BySize() As Boolean

        Dim req As String = String.Format( _
            "<AppReqGetCounterInfo>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
                "<RequestItem>BySize</RequestItem>" & _
            "</AppReqGetCounterInfo>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try
            myLogger.XmlLog("GetCounter_BySize_In", req)
            Dim response As String = m_Req.Request("AppReqGetCounterInfo", startPos, maxItems, req)
            myLogger.XmlLog("GetCounter_BySize_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' The by-size figures are merged into the same CounterInfo that GetCounter_Total
                ' fills.
                If CMessageUtility.SetCounter_BySize(response, m_MessageNamespace, _
                   m_targetDevice.AdminDeviceInfo.CounterInfo) = False Then
                    Return False
                End If
                log("GetCounterSize", True)
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetCounterSize", False)
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetCounterSize", False)
            Return False
        End Try
    End Function

#End Region


#Region "Function : Get Box Data"
    ''' <summary>
    ''' Get Box Data
    ''' </summary>
    ''' <returns>True = Success / False = Error</returns>
    ''' <remarks></remarks>
    Protected Function GetBoxData(ByVal _MaxNumberOfBox As Integer) As Boolean
        ' The box list is loaded by GetUserBoxList. Its failure is mapped to GET_BOX here,
        ' whatever that call reported.
        If GetUserBoxList() = False Then
            LastError = ESDKLIBERROR.GET_BOX
            Return False
        End If
        Return True
    End Function

#End Region


#Region "GetAuditLogStatus"

    ''' <summary>
    ''' Get audit log status
    ''' </summary>
    ''' <returns>True = Success / False = Error</returns>
    ''' <remarks></remarks>
    Protected Function GetAuditLogStatus(ByRef res As EAuditLogStatus) As Boolean
        ' Reads the audit log state and returns it through the ByRef argument; the Boolean result
        ' only tells whether the exchange succeeded.
        Dim req As String = String.Format( _
            "<AppReqGetLogStatus>" & _
                "<OperatorInfo>" & _
                    "<AuthKey>{0}</AuthKey>" & _
                "</OperatorInfo>" & _
            "</AppReqGetLogStatus>", m_AuthKey)

        Dim startPos As Integer = 0
        Dim maxItems As Integer = 0

        Try
            myLogger.XmlLog("GetAuditLogStatus_In", req)
            Dim response As String = m_Req.Request("AppReqGetLogStatus", startPos, maxItems, req)
            myLogger.XmlLog("GetAuditLogStatus_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then
                ' SetAuditLogStatus returns the status as text instead of filling an object. An
                ' empty string means nothing usable was parsed.
                Dim log_status As String = CMessageUtility.SetAuditLogStatus(response, m_MessageNamespace)
                ' An empty status is logged as a failure and returns False with no LastError set
                ' and res unchanged.
                If log_status = "" Then
                    log("GetAuditLogStatus", False)
                    Return False
                End If

                log("GetAuditLogStatus", True)
                ' The text is matched exactly and case-sensitively. For example, "Full" maps to
                ' Full and "Nearfull" maps to NearFull. Any other non-empty value leaves res as
                ' the caller passed it, yet the method still returns True.
                If log_status = "Unknown" Then
                    res = EAuditLogStatus.Unknown
                ElseIf log_status = "Normal" Then
                    res = EAuditLogStatus.Normal
                ElseIf log_status = "Full" Then
                    res = EAuditLogStatus.Full
                ElseIf log_status = "Nearfull" Then
                    res = EAuditLogStatus.NearFull
                End If
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetAuditLogStatus", False)
                LastError = ESDKLIBERROR.GET_COUNTER_SIZE
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetAuditLogStatus", False)
            Return False
        End Try
    End Function

#End Region

#Region "GetProgramPageName"
    ''' <summary>
    ''' Loads program page names into DeviceDataB02.Address.ProgramPageNameInf.
    ''' </summary>
    Public Function GetProgramPageName() As Boolean

        ' When isSupportAbbr reports no support, no request is sent and the method reports
        ' success. ProgramPageNameInf then keeps whatever it held before.
        If isSupportAbbr() = False Then
            Return True
        End If

        Dim req As String = String.Format( _
            "<AppReqGetProgramPageName>" & _
               "<OperatorInfo>" & _
                  "<AuthKey>{0}</AuthKey>" & _
               "</OperatorInfo>" & _
            "</AppReqGetProgramPageName>", m_AuthKey)

        Dim startPos As Integer = 0
        ' This request passes a start position of 0 and a maximum of 1000 items, while the
        ' single-record queries above pass 0 for both.
        Dim maxItems As Integer = 1000

        Try
            myLogger.XmlLog("GetProgramPageName_In", req)
            Dim response As String = m_Req.Request("AppReqGetProgramPageName", startPos, maxItems, req)
            myLogger.XmlLog("GetProgramPageName_Out", response)
            m_Response = response
            If CMessageUtility.IsAck(response, m_MessageNamespace) Then

                If CMessageUtility.SetProgramPageNameInf(response, m_MessageNamespace, _
                   m_targetDevice.DeviceDataB02.Address.ProgramPageNameInf) = False Then
                    Return False
                End If

                log("GetProgramPageName", True)
            Else
                'Error Case
                m_Fault = CMessageUtility.GetFault(response, m_MessageNamespace)
                GetOpenApiError()
                log("GetProgramPageName", False)
                LastError = ESDKLIBERROR.GET_OPTION
                Return False
            End If
            Return True
        Catch ex As Exception
            'Connection error
            log("GetProgramPageName", False)
            Return False
        End Try
    End Function
#End Region


#Region "Others"

    ''' <summary>
    ''' Delete Tag
    ''' </summary>
    ''' <param name="xmlString">Xml Document(string)</param>
    ''' <param name="deleteTag">Target tag</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function delTag(ByVal xmlString As String, ByVal deleteTag As String) As String
        ' Removes the first element named by deleteTag, from its opening tag through its closing
        ' tag. For example, with "<a><b>x</b></a>" and "b": the tag becomes "<b>", startindex is
        ' 3, the closing tag "</b>" is found at 7, so endindex is 7+4=11. Remove(3, 8) leaves
        ' "<a></a>".
        Dim startindex As Integer = 0
        Dim endindex As Integer = 0
        Dim endTag As String = ""
        ' A bare name is wrapped into "<name>". A value that already starts with "<" is used
        ' unchanged, so it must be the exact opening tag text, because the closing tag is built
        ' from it.
        If Left(deleteTag, 1) <> "<" Then
            deleteTag = "<" & deleteTag & ">"
        End If
        ' IndexOf here is ordinal and finds only the first occurrence. If the opening tag is
        ' absent, startindex is -1 and the Remove call throws.
        startindex = xmlString.IndexOf(deleteTag)
        endTag = deleteTag
        endTag = endTag.Insert(1, "/")
        ' The search for the closing tag starts at position 0, not after the opening tag, and the
        ' closing tag's length is added so that the removal covers the closing tag as well.
        endindex = xmlString.IndexOf(endTag) + endTag.Length
        xmlString = xmlString.Remove(startindex, endindex - startindex)
        Return xmlString
    End Function

    'Authentication
    Protected Function isPublicOn(ByVal target As DataObjectV515s.Device.UserAuth.CAuthSetting) As Boolean
        ' Returns True when user authentication, account tracking, or both are enabled. Only when
        ' both predicates are False is the result False.
        If isUserAuthOn(target) = False AndAlso _
            isTrackManagementOn(target) = False Then
            Return False
        End If
        Return True
    End Function

    Protected Function isUserAuthOn(ByVal target As DataObjectV515s.Device.UserAuth.CAuthSetting) As Boolean
        ' Both UserAuth and UserAuthAndTrack count as user authentication being on.
        If target.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuth Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return True
        End If

        Return False
    End Function

    Protected Function isTrackManagementOn(ByVal target As DataObjectV515s.Device.UserAuth.CAuthSetting) As Boolean
        ' TrackAccount, TrackPasswordOnly and UserAuthAndTrack count as tracking being on, so
        ' UserAuthAndTrack satisfies both this check and isUserAuthOn.
        If target.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackAccount Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.TrackPasswordOnly Then
            Return True
        End If
        If target.SimpleAuthenticateMode = DataObjectV515s.Device.UserAuth.CAuthSetting.EAuthModeSimple.UserAuthAndTrack Then
            Return True
        End If

        Return False
    End Function
#End Region

#Region "Change Box Type to Public"

    ''' <summary>
    ''' Change Box Type From Group To Public
    ''' </summary>
    ''' <param name="oUserBoxList">UserBox List object</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ChangeBoxTypeGroupToPublic(ByVal oUserBoxList As DataObjectV515s.Device.Box.CUserBoxList) As Boolean
        ' Sends one owner-change request per box whose attribute is "Group", making Public the new
        ' owner. Boxes with any other attribute are skipped, and an empty list returns True
        ' without sending anything.
        Dim Req As String = ""
        Dim res As String = ""
        Dim iStartPos As Integer = 0
        ' The same start and maximum values are passed to every request in the loop, and nothing
        ' in this method changes them.
        Dim iMaxItems As Integer = 1000
        Dim blnResult As Boolean = True

        Dim progress_msg As String = Logger.CResourceUtility.GetResourceMessage("ChangeUserBoxOwnerGroupMsg")
        ' The total in the progress text is the full list count, not the number of Group boxes.
        ' For example, if only the third of five boxes is a Group box, the single progress message
        ' ends in "3/5".
        Dim total_count As String = "/" & CStr(oUserBoxList.Count)

        Try
            For ii As Integer = 0 To oUserBoxList.Count - 1
                Dim objBox As DataObjectV515s.Device.Box.CBoxInfo = oUserBoxList.Item(ii)
                ' The attribute is compared exactly with "Group"; a value differing in case or
                ' spacing is not converted.
                If objBox.ComInf.BoxAttribute.Attribute = "Group" Then
                    ' A progress event is raised only for boxes that will actually be sent a
                    ' request, just before the request goes out.
                    RaiseEvent NowExcutingStatus(progress_msg & CStr(ii + 1) & total_count)

                    ' Each request carries both the auth key and m_LockKey, so the lock must be
                    ' held before this method is called. The new owner details are fixed: user
                    ' type and name Public, server index 1, track ID 1.
                    Req = String.Format("<AppReqChangeUserBoxOwner>" & _
                     "<OperatorInfo>" & _
                      "<AuthKey>{0}</AuthKey>" & _
                     "</OperatorInfo>" & _
                     "<LockKey>{1}</LockKey>" & _
                     "<NewOwnerInfo><UserType>Public</UserType><UserName>Public</UserName><ServerIndex>1</ServerIndex><TrackID>1</TrackID></NewOwnerInfo>" & _
                     "<BoxInfo><BoxID>{2}</BoxID></BoxInfo>" & _
                     "</AppReqChangeUserBoxOwner>", _
                     m_AuthKey, m_LockKey, objBox.BoxID)

                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_In", Req)
                    res = m_Req.Request("AppReqChangeUserBoxOwner", iStartPos, iMaxItems, Req)
                    myLogger.XmlLog("ChangeBoxTypeGroupToPublic_Out", res)
                    m_Response = res
                    ' At the first rejected change, the fault is recorded and the loop stops.
                    ' Boxes already changed stay Public, and later Group boxes are left untouched.
                    If CMessageUtility.IsAck(res, m_MessageNamespace) = False Then
                        m_Fault = CMessageUtility.GetFault(res, m_MessageNamespace)
                        GetOpenApiError()
                        blnResult = False
                        log("ChangeBoxTypeToPublic", False, objBox.BoxID, "Public")
                        ' Exit For ends the loop but not the method, so blnResult, which is now
                        ' False, is returned at the end. LastError is not set on this path.
                        Exit For
                    End If
                    log("ChangeBoxTypeToPublic", True, objBox.BoxID, "Public")
                End If
            Next
        Catch ex As Exception
            ' An exception part way through is logged with "Exception" in place of a box ID. As
            ' with a rejected request, boxes already changed keep their new owner.
            blnResult = False
            log("ChangeBoxTypeToPublic", False, "Exception", "Public")
        End Try

        ' True means every Group box in the list was changed, including the case where there were
        ' none to change.
        Return blnResult
    End Function
#End Region


End Class
End Namespace

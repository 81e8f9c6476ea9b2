' Reads and writes single device settings through XML requests: Ieee8021x and
' certificate-verification network settings, the SystemConnection, Bmlinks and Ssdp details, and
' the permanent Box setting. It also deletes Abbr and GroupAbbr entries through package uploads.
' Every request method builds its XML with the shared m_AuthKey (and m_LockKey for writes), logs
' it, sends it through m_Req.Request and keeps the raw reply in m_Response. On an acknowledgement
' it uses the reply; on a fault it records the fault in m_Fault. Reads fill
' m_targetDevice.DeviceDataB02 while writes serialize from m_targetDevice.DeviceData, so callers
' must have the matching model loaded first. Helpers choose and unpack the WSDL archive by system
' object ID, resolve host names, trim names to a byte limit and judge from the last fault whether
' a Box change may go on.
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger
Imports System.Collections
Imports System.Collections.Specialized
Imports System.Xml
Imports DRADEVIO.bt.psa.v4.SdkLibV62.ComSequence
Imports DRADEVIO.OpenAPISDK.BaseLayer
Imports DRADEVIO.OpenAPISDK.BaseLayer.DataModels.data
Imports DRADEVIO.OpenAPISDK.BaseLayer.AppRequest
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.Utility.Message
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine

Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v2.Plugin.InterfaceDefine.DeviceManagement
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.AuthDevice
Imports System.Text
Imports DRADEVIO.bt.psa.v4.Data
Imports DRADEVIO.bt.psa.v4.DataObjectV62
Imports DRADEVIO.bt.psa.v4.SdkLibV62.Logger.CTiming
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Permanent.AuthDefaultApp
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.DetailInfo
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.AdminSetting.Network
Imports DRADEVIO.bt.psa.v4.DataObjectV62.Device.UserInfo
Imports System.Management
Namespace SdkLibV62.ComSequence

Partial Public MustInherit Class CSdkSequence

#Region "Declararion"


    '通信時に一時ファイルの一時フォルダ

#End Region
    ''' <summary>
    ''' Sends the Ieee8021x network setting as an AppReqSetDeviceInfoDetail request and returns True
    ''' only when the device acknowledges it. The body is taken from m_targetDevice.DeviceData, so
    ''' that model must already hold the values to write, and m_AuthKey and m_LockKey must be set
    ''' because both go into the request.
    ''' </summary>
    Public Function WriteNetworkIeee8021x() As Boolean
        Dim RequestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Dim RequestItem, strReq, strRes As String
        Try
            ' String.Format inserts the serialized setting verbatim after LockKey, so it must
            ' already be well-formed XML in m_MessageNamespace.
            RequestItem = CMessageUtility.GetDeviceNetworkSetting_Ieee8021x(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            strReq = String.Format("<AppReqSetDeviceInfoDetail>" +
                                  "<RequestItem>Ieee8021x</RequestItem>" +
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                  "<LockKey>{1}</LockKey>{2}" +
                                  "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, RequestItem)
            myLogger.XmlLog("WriteNetworkIeee8021x_In", strReq)
            strRes = m_Req.Request("AppReqSetDeviceInfoDetail", RequestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("WriteNetworkIeee8021x_Out", strRes)
            ' m_Response keeps the raw reply even when the method returns False, so a caller can
            ' still inspect what the device sent.
            m_Response = strRes
            ' IsAck alone decides success; any reply that is not an acknowledgement is handled as
            ' a fault.
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                ' Fault parsing has its own Try so that an unparsable fault reply still ends in a
                ' logged False. If GetFault throws, m_Fault keeps whatever value it held before.
                Try
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Follows the same request pattern as WriteNetworkIeee8021x. It sends RequestItem
    ''' CertificateVerification and takes the certificate-verification part of the network setting
    ''' as its body.
    ''' </summary>
    Public Function WriteNetworkCertificateVerification() As Boolean
        Dim RequestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Dim RequestItem, strReq, strRes As String
        Try
            RequestItem = CMessageUtility.GetDeviceNetworkSetting_CertificateVerification(m_targetDevice.DeviceData.DeviceAdminSetting.NetworkSetting, m_MessageNamespace)
            strReq = String.Format("<AppReqSetDeviceInfoDetail>" +
                                  "<RequestItem>CertificateVerification</RequestItem>" +
                                  "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                  "<LockKey>{1}</LockKey>{2}" +
                                  "</AppReqSetDeviceInfoDetail>", m_AuthKey, m_LockKey, RequestItem)
            myLogger.XmlLog("WriteNetworkCertificateVerification_In", strReq)
            strRes = m_Req.Request("AppReqSetDeviceInfoDetail", RequestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("WriteNetworkCertificateVerification_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log("WriteNetworkWindowsNetwork", True)
            Else
                Try
                    m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                    GetOpenApiError()
                Catch ex As Exception
                End Try
                log("WriteNetworkWindowsNetwork", False)
                Return False
            End If
            Return True
        Catch ex As Exception
            log("WriteNetworkWindowsNetwork", False)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the biometric device type code from DeviceDataB02 and sets nSize by reference to the
    ''' size paired with it: 376 for Au101 and 536 for Au102. Any other value, including Nothing, is
    ''' replaced by Au101 with 376, so the caller always gets one of the two codes.
    ''' </summary>
    Protected Function GetBioAuthType(ByRef nSize As Integer) As String
        Dim strAuthType As String
        strAuthType = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
        If strAuthType = "Au101" Then  'AuthType2
            nSize = 376
        ElseIf strAuthType = "Au102" Then  'AuthType3
            nSize = 536
        Else
            strAuthType = "Au101"
            nSize = 376
        End If
        Return strAuthType
    End Function
    ''' <summary>
    ''' True only when the last recorded fault carries the E_GENERALBREACHPASSWORDRULES error
    ''' detail. With no fault, no detail or no result it is False, and any exception while reading
    ''' the fault also gives False, so the property never throws.
    ''' </summary>
    Public ReadOnly Property CanContinueBoxChange() As Boolean
        Get
            Try
                If m_Fault IsNot Nothing Then
                    If m_Fault.detail IsNot Nothing AndAlso m_Fault.detail.Result IsNot Nothing Then

                        ' Equals is called on the constant, so a Nothing ErrorDetails compares
                        ' unequal instead of throwing.
                        If E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails) Then
                            Return True
                        End If

                    End If
                End If

            Catch ex As System.Exception
            End Try

            Return False
        End Get
    End Property
    ''' <summary>
    ''' Cuts a name to at most 20 bytes in Shift-JIS without splitting a double-byte character.
    ''' Nothing or an empty string gives an empty string, and a name already within 20 bytes is
    ''' returned unchanged.
    ''' </summary>
    Private Function GetBoxNameToUserName(ByVal BoxNameToUserName As String) As String
        If BoxNameToUserName Is Nothing OrElse BoxNameToUserName.Length <= 0 Then
            Return ""
        End If
        If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(BoxNameToUserName) <= 20 Then
            Return BoxNameToUserName
        End If
        Dim strReturnBoxNameToUserName As String
        Dim strBoxNameToUserName2 As String
        strReturnBoxNameToUserName = ""
        strBoxNameToUserName2 = ""
        Dim i As Integer
        i = 0
        ' Builds the result one character at a time and remembers the previous prefix. The loop
        ' ends once the prefix reaches exactly 20 bytes, and because the input is known to exceed
        ' 20 bytes, i never runs past its end.
        Do While System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(strBoxNameToUserName2) < 20
            strReturnBoxNameToUserName = strBoxNameToUserName2
            strBoxNameToUserName2 = strBoxNameToUserName2 & BoxNameToUserName.Substring(i, 1)
            ' Example: one single-byte character followed by double-byte characters reaches 19
            ' bytes after nine of them. Adding the tenth gives 21, so the 19-byte prefix is
            ' returned. With 25 single-byte characters the loop stops at 20 bytes and returns the
            ' first 20.
            If System.Text.Encoding.GetEncoding("SHIFT-JIS").GetByteCount(strBoxNameToUserName2) > 20 Then
                Return strReturnBoxNameToUserName
            End If
            i = i + 1
        Loop
        Return strBoxNameToUserName2
    End Function
    ''' <summary>
    ''' Reads the SystemConnection detail and, on acknowledgement, copies it into DeviceDataB02's
    ''' DeviceDetailInfo.SystemConnection. A fault reply that cannot be parsed is caught by the
    ''' outer handler and still gives False.
    ''' </summary>
    Public Function GetDeviceInfoDetail_SystemConnection() As Boolean
        Dim strReq As String
        strReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>SystemConnection</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim strRes As String
        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", ReauestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_SystemConnectionSetting_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                CMessageUtility.SetSystemConnectionSetting(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.DeviceDetailInfo.SystemConnection)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' When the device lists AppReqGetWsdl among its supported APIs, this returns True at once
    ''' without sending anything, so BmlinksSetting stays as it was.
    ''' </summary>
    Public Function GetDeviceInfoDetail_Bmlinks() As Boolean
        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            Return True
        End If
        Dim strReq As String
        strReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Bmlinks</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim strRes As String
        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", ReauestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_BmlinksSetting_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                CMessageUtility.SetBmlinksSetting(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.BmlinksSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Has the same shape as GetDeviceInfoDetail_Bmlinks: it fetches the Ssdp item into
    ''' NetworkSetting.SsdpSetting and is skipped the same way on devices that support
    ''' AppReqGetWsdl.
    ''' </summary>
    Public Function GetDeviceInfoDetail_Ssdp() As Boolean

        If m_SupportApiList.Contains("AppReqGetWsdl") Then
            Return True
        End If

        Dim strReq As String
        strReq = String.Format("<AppReqGetDeviceInfoDetail><RequestItem>Ssdp</RequestItem><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo></AppReqGetDeviceInfoDetail>", m_AuthKey)
        Dim strRes As String
        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Try
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_In", strReq)
            strRes = m_Req.Request("AppReqGetDeviceInfoDetail", ReauestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("GetDeviceInfoDetail_Ssdp_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                CMessageUtility.SetSsdpSetting(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.NetworkSetting.SsdpSetting)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                Return False
            End If

            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Reads the permanent Box setting into DeviceDataB02's PermanentSetting.Box.
    ''' WriteBoxPermanentSetting sends from DeviceData instead, and isModifiedBoxPermanentSetting
    ''' compares the before and after snapshots.
    ''' </summary>
    Public Function GetBoxPermanentSetting() As Boolean
        Dim strReq As String
        strReq = String.Format("<AppReqGetDevicePermanentSetting><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><RequestItem>Box</RequestItem></AppReqGetDevicePermanentSetting>", m_AuthKey)
        Dim strRes As String
        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 0
        Try

            myLogger.XmlLog("GetBoxPermanentSetting_In", strReq)
            strRes = m_Req.Request("AppReqGetDevicePermanentSetting", ReauestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("GetBoxPermanentSetting_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                ' An acknowledged reply that SetBoxPermanentSetting cannot apply returns False
                ' without a log entry and without setting LastError.
                If False = CMessageUtility.SetBoxPermanentSetting(strRes, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.Box) Then
                    Return False
                End If
                log("GetBoxPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                log("GetBoxPermanentSetting", False)
                ' Only this fault branch sets LastError to GETCONFIG; an exception leaves
                ' LastError unchanged.
                LastError = ESDKLIBERROR.GETCONFIG
                Return False
            End If

            Return True
        Catch ex As System.Exception
            log("GetBoxPermanentSetting", False)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Writes DeviceData's permanent Box setting back to the device. A Nothing Box counts as
    ''' nothing to write and returns True without sending a request, so callers may call this
    ''' whether or not a Box is present.
    ''' </summary>
    Public Function WriteBoxPermanentSetting() As Boolean
        Dim ReauestTimes As Integer = 0
        Dim ReauestCounter As Integer = 0
        If m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box Is Nothing Then
            Return True
        End If

        Try
            Dim RequestItem As String = CMessageUtility.GetPermanentSettingBoxMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Box, m_MessageNamespace)

            Dim strReq As String
            strReq = String.Format("<AppReqSetDevicePermanentSetting>" +
                                   "<RequestItem>Box</RequestItem>" +
                                   "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo>" +
                                   "<LockKey>{1}</LockKey>{2}" +
                                   "</AppReqSetDevicePermanentSetting>", m_AuthKey, m_LockKey, RequestItem)

            myLogger.XmlLog("WriteBoxPermanentSetting_In", strReq)
            Dim strRes As String = m_Req.Request("AppReqSetDevicePermanentSetting", ReauestCounter, ReauestTimes, strReq)
            myLogger.XmlLog("WriteBoxPermanentSetting_Out", strRes)
            m_Response = strRes
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log("WriteBoxPermanentSetting", True)
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                GetOpenApiError()
                log("WriteBoxPermanentSetting", False)
                Return False
            End If

            Return True

        Catch ex As Exception
            log("WriteBoxPermanentSetting", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Compares the Box settings of the before and after snapshots with CBox.Equals and returns
    ''' True when they differ. Both snapshots must be loaded, because a Nothing Before makes the
    ''' call throw.
    ''' </summary>
    Protected Function isModifiedBoxPermanentSetting() As Boolean
        Dim Before As CBox
        Dim After As CBox

        Before = m_BeforeDeviceData.DeviceAdminSetting.PermanentSetting.Box
        After = m_AfterDeviceData.DeviceAdminSetting.PermanentSetting.Box
        Return Not Before.Equals(After)
    End Function


    ''' <summary>
    ''' Picks the WSDL archive for the connected model and extracts it into the plugin's WSDL folder
    ''' under m_DataFolder. The last two characters of SysObjectId are dropped before the lookup, so
    ''' an ID ending in 1.2.5 is matched as ending in 1.2. The tables are checked in the order
    ''' Minerva, Helios, Zeus, and the first hit wins. Errors from ExtractZip, or from an ID shorter
    ''' than two characters, reach the caller.
    ''' </summary>
    Protected Function WsdlExtractZip() As Boolean
        Dim Zeus1stSysOIDTable As New ArrayList
        Dim Welsadex2ndSysOIDTable As New ArrayList
        Dim Helios1stSysOIDTable As New ArrayList
        Dim Minerva1stSysOIDTable As New ArrayList
        ' The shared tables are copied into new ArrayLists, so the sorts below leave the shared
        ' tables untouched.
        Zeus1stSysOIDTable.AddRange(ZuesS1stSysOIDTable)
        Welsadex2ndSysOIDTable.AddRange(CSdkSequence.Welsadex2ndSysOIDTable)
        Helios1stSysOIDTable.AddRange(HeliosL1stSysOIDTable)
        Minerva1stSysOIDTable.AddRange(MinervaDRAVATRO1stSysOIDTable)
        Zeus1stSysOIDTable.Sort()
        Welsadex2ndSysOIDTable.Sort()
        Helios1stSysOIDTable.Sort()
        Minerva1stSysOIDTable.Sort()
        Dim WsdlPath As String
        If Minerva1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            WsdlPath = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_MnvDRAVATROPh10.zip"
        ElseIf Helios1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            WsdlPath = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_GarladorLPh20.zip"
        ElseIf Zeus1stSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2)) Then
            WsdlPath = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_ZeusSPh20.zip"
        Else
            'unused at this moment but program it just in case. at Defect#9738
            Welsadex2ndSysOIDTable.Contains(m_DeviceManagementInfo.SysObjectId.Substring(0, m_DeviceManagementInfo.SysObjectId.Length - 2))
            ' Every ID that no earlier table matches gets the Welsadex archive.
            WsdlPath = m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL\wsdl_WelsadexPh20.zip"
        End If
        ' The archive is extracted into the same folder that holds the zip files, so the unpacked
        ' files sit beside them.
        CZipUtility.ExtractZip(WsdlPath, m_DataFolder & "\Define\MnvDRAVATROPh10Plugin\WSDL")
        Return True
    End Function

    Protected Shared Function toIpAddress(ByVal source As String) As String
        Try
            Dim hosts As Net.IPAddress() = Net.Dns.GetHostAddresses(source)
            If hosts Is Nothing OrElse hosts.Length = 0 Then
                Return source
            Else
                Return CType(hosts(0), Net.IPAddress).ToString()
            End If
        Catch ex As Exception
            Return source
        End Try
    End Function


    ''' <summary>
    ''' Deletes the target device's Abbr entries in one package upload: a CSV attachment lists the
    ''' entries, and an AppReqSetPackageData request with Operation Delete carries it. Returns True
    ''' without contacting the device when Abbr is not supported or no entries qualify.
    ''' </summary>
    Public Function DeleteAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        If Not isSupportAbbr() Then Return True

        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 1000
        Dim count As Integer = 0
        Dim ResultAbbr As Boolean = True
        Dim Curpkg As New CAppReqSetPackageData
        Dim tmpFile As String = getAttachFileName("tmppkgad0")

        Dim mngAbbr As Hashtable = New Hashtable
        Dim mngHash As Hashtable = New Hashtable

        Try
            Curpkg.OperatorInfo.AuthKey = m_AuthKey
            Curpkg.LockKey = m_LockKey
            Curpkg.RequestItem = CAppReqSetPackageData.RequestItemEnum.Abbr
            Curpkg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            Curpkg.ReportInfo.Address = m_MyAddress
            Curpkg.ReportInfo.PortNo = m_CurrentCallbackPort
            Curpkg.Operation = CAppReqSetPackageData.OperationEnum.Delete
            Curpkg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            Curpkg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            ' Each package takes the next m_FileID. The increment comes before the empty check, so
            ' a run with nothing to delete still uses up an ID.
            m_FileID = m_FileID + 1
            Curpkg.FileID = m_FileID
            ' The request XML is serialized before the package file is written; the CSV travels
            ' separately as the tmpFile attachment.
            Dim xml As String = CXmlSerializeUtility.GetSerializedXml(Curpkg, GetType(CAppReqSetPackageData), m_MessageNamespace)
            'step1 making package data
            CMessageUtility.MakeAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, tmpFile, m_targetDevice.DeviceData.Address.AbbrCollection, mngAbbr)
            'step2 sending message
            If mngAbbr Is Nothing OrElse mngAbbr.Count = 0 Then Return True
            ' This point is reached only when MakeAbbrPackageDataForDelete has put at least one
            ' entry into mngAbbr.
            myLogger.XmlLog("DeleteAbbrByPackage_In", xml)
            Dim strRes As String = m_Req.Request("AppReqSetPackageData", ReauestCounter, ReauestTimes, xml, tmpFile, ResultAbbr)
            m_Response = strRes
            myLogger.XmlLog("DeleteAbbrByPackage_Out", strRes)
            ' The entry table is filed in m_HashTableFileID under this m_FileID, keyed
            ' DeleteAbbrMsg, before the reply is checked. The record for the ID therefore exists
            ' even when the device rejects the package.
            mngHash.Add("DeleteAbbrMsg", mngAbbr)
            m_HashTableFileID(m_FileID) = mngHash
            myLogger.log(tmpFile, "DeleteAbbrByPackage_AttachmentFile", "")

            'step3 CheckResponse
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("Abbr"))
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("Abbr"))
                Return False
            End If
            Return True
        Catch ex As System.Exception
            Return False
        Finally
            ' executedCount is assigned in Finally, so it is set on every exit once the Try has
            ' started, including the early Return True for an empty table.
            executedCount = count
            ' The temporary package file is removed on every exit from the Try, and a failed
            ' delete is ignored so that it cannot change the result.
            If (System.IO.File.Exists(tmpFile)) Then
                Try
                    System.IO.File.Delete(tmpFile)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Group counterpart of DeleteAbbrByPackage, with the same steps and FileID handling. It uses
    ''' GroupAbbrCollection, its own temporary file prefix and the DeleteGroupAbbrMsg key.
    ''' </summary>
    Public Function DeleteGroupAbbrByPackage(ByRef executedCount As Integer, Optional ByVal dProgressValue As Double = 0) As Boolean
        If Not isSupportGroupAbbr() Then Return True

        Dim ReauestCounter As Integer = 0
        Dim ReauestTimes As Integer = 1000
        Dim count As Integer = 0
        Dim ResultGroupAbbr As Boolean = True
        Dim Curpkg As New CAppReqSetPackageData
        Dim tmpFile As String = getAttachFileName("tmppkggd0")

        Dim mngGroupAbbr As Hashtable = New Hashtable
        Dim mngHash As Hashtable = New Hashtable

        Try
            Curpkg.OperatorInfo.AuthKey = m_AuthKey
            Curpkg.LockKey = m_LockKey
            Curpkg.RequestItem = CAppReqSetPackageData.RequestItemEnum.GroupAbbr
            Curpkg.ReportInfo.Enable = CReportInfo.EnableEnum.On
            Curpkg.ReportInfo.Address = m_MyAddress
            Curpkg.ReportInfo.PortNo = m_CurrentCallbackPort
            Curpkg.Operation = CAppReqSetPackageData.OperationEnum.Delete
            Curpkg.FileFormat = CAppReqSetPackageData.FileFormatEnum.Csv
            Curpkg.StartFlag = CAppReqSetPackageData.StartFlagEnum.Off
            m_FileID = m_FileID + 1
            Curpkg.FileID = m_FileID
            Dim xml As String = CXmlSerializeUtility.GetSerializedXml(Curpkg, GetType(CAppReqSetPackageData), m_MessageNamespace)
            'step1 making package data
            CMessageUtility.MakeGroupAbbrPackageDataForDelete(m_OapVersion.Major.ToString(), m_OapVersion.Minor.ToString(), m_ProductName, tmpFile, m_targetDevice.DeviceData.Address.GroupAbbrCollection, mngGroupAbbr)
            'step2 sending message
            If mngGroupAbbr Is Nothing OrElse mngGroupAbbr.Count = 0 Then Return True
            myLogger.XmlLog("DeleteGroupAbbrByPackage_In", xml)
            Dim strRes As String = m_Req.Request("AppReqSetPackageData", ReauestCounter, ReauestTimes, xml, tmpFile, ResultGroupAbbr)
            m_Response = strRes
            myLogger.XmlLog("DeleteGroupAbbrByPackage_Out", strRes)
            mngHash.Add("DeleteGroupAbbrMsg", mngGroupAbbr)
            ' As with Abbr, the group entry table is stored under this FileID before the reply is
            ' checked.
            m_HashTableFileID(m_FileID) = mngHash
            myLogger.log(tmpFile, "DeleteGroupAbbrByPackage_AttachmentFile", "")

            'step3 CheckResponse
            If CMessageUtility.IsAck(strRes, m_MessageNamespace) Then
                log("DeletePackageData", True, GetMessageResource("GroupAbbr"))
            Else
                m_Fault = CMessageUtility.GetFault(strRes, m_MessageNamespace)
                log("DeletePackageData", False, GetMessageResource("GroupAbbr"))
                Return False
            End If
            Return True
        Catch ex As System.Exception
            Return False
        Finally
            executedCount = count
            If (System.IO.File.Exists(tmpFile)) Then
                Try
                    System.IO.File.Delete(tmpFile)
                Catch ex As Exception
                End Try
            End If
        End Try
    End Function

End Class
End Namespace

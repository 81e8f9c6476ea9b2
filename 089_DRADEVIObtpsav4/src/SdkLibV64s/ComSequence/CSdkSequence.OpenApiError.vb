' Turns a fault reply from the device into the class's last-error fields, and uses that to write
' the operation level setting. The write sends an AppReqSetDevicePermanentSetting request through
' m_Req and keeps the raw reply in m_Response. When the reply is not an ack, it is parsed into
' m_Fault and GetOpenApiError copies FaultRequest and ErrorDetails into the LastOapError fields.
' CanContinueBoxChange later reads the same m_Fault, so its answer depends on whichever call last
' stored a fault.
Imports DRADEVIO.bt.psa.v4.Utility
Imports DRADEVIO.bt.psa.v4.DataObjectV64s
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.AdminSetting.Permanent
Imports DRADEVIO.bt.psa.v4.DataObjectV64s.Device.Address.Parameter
Imports System.Text

Namespace SdkLibV64s.ComSequence

    Partial Public MustInherit Class CSdkSequence

#Region "メンバ宣言"

#End Region
#Region "変更チェック"








#End Region

#Region "ロフォーム先頭デバイスエラーコード取得・判断"
        ''' <summary>
        ''' Copies the request and detail code from m_Fault into the LastOapError fields and logs
        ''' the detail code. Returns True when there was a fault to copy; returns False when m_Fault
        ''' is Nothing, leaving the fields as they were.
        ''' </summary>
        Protected Function GetLastOpenApiError() As Boolean
            '結果がある場合は判定する
            If Not m_Fault Is Nothing Then

                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails

                Log("GetLastOpenApiErrorWithErrorCode", True, LastOapError_ErrorDetails)
            Else
                Log("GetLastOpenApiError", False)
                Return False
            End If

            '※エラーコードは呼び元で判断(Return)する
            Return True

        End Function

#End Region

        ''' <summary>
        ''' Returns True only when the string parses as an address of family InterNetworkV6; an IPv4
        ''' string, an unparsable string or Nothing gives False, and any exception also gives False.
        ''' </summary>
        Private Shared Function IsV6Address(ByVal source As String) As Boolean

            Try
                ' TryParse replaces this starting value, so it is never read as a result.
                Dim targetIP As System.Net.IPAddress = System.Net.IPAddress.None

                If System.Net.IPAddress.TryParse(source, targetIP) Then
                    Return targetIP.AddressFamily = Net.Sockets.AddressFamily.InterNetworkV6
                End If

                Return False

            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Makes the same copy as GetLastOpenApiError, but the log entry also carries
        ''' m_Fault.faultcode and the error description. Every fault branch in the shown request
        ''' methods calls this and ignores its return value.
        ''' </summary>
        Protected Function GetOpenApiError() As Boolean
            '結果がある場合は判定する
            If Not m_Fault Is Nothing Then
                '-------------------------------------------------
                ' エラーがあった場合、
                '-------------------------------------------------
                LastOapError_FaultRequest = m_Fault.detail.Result.FaultRequest
                LastOapError_ErrorDetails = m_Fault.detail.Result.ErrorDetails  'UT用に追記

                ' A missing description is logged as an empty string, so the log array always has
                ' three entries.
                Dim ErrorDescription As String = ""
                If Not m_Fault.detail.Result.ErrorDescription Is Nothing Then
                    ErrorDescription = m_Fault.detail.Result.ErrorDescription
                End If
                Log("GetOpenApiErrorWithErrorDetails", True, New Object() {m_Fault.faultcode, LastOapError_ErrorDetails, ErrorDescription})
            Else
                Log("GetLastOpenApiError", False)
                Return False
            End If

            Return True
        End Function

#Region "操作レベルを変更"

        ''' <summary>
        ''' Writes only the operation level. Returns True without contacting the device when no
        ''' level is set, True on an ack, and False on a fault reply or any exception.
        ''' </summary>
        Public Function WriteOperationLevelSetting() As Boolean

            ' Both stay 0 and are passed as the second and third arguments of m_Req.Request.
            Dim lNetworkType As Integer = 0
            Dim lNetworkSettings As Integer = 0

            '操作レベル変更なしの場合は終了
            If (m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel Is Nothing) Then Return True

            Try
                ' The level element is built by CMessageUtility, which is also given the
                ' high-security flag from the security setting.
                Dim OperationLevelMessage As String = CMessageUtility.GetPermanentSettingOperationLevelMessage(m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.OperationLevel _
                                                                                                         , m_MessageNamespace, m_targetDevice.DeviceData.DeviceAdminSetting.PermanentSetting.Security.IsSerurityLevelHigh() _
                                                                                                         )
                Dim Data As String = String.Format("<AppReqSetDevicePermanentSetting><RequestItem>OperationLevel</RequestItem>" _
                                            & "<OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><LockKey>{1}</LockKey>{2}</AppReqSetDevicePermanentSetting>",
                                            m_AuthKey, m_LockKey, OperationLevelMessage)

                myLogger.XmlLog("WriteOperationLevelSetting_In", Data)
                Dim Ret As String = m_Req.Request("AppReqSetDevicePermanentSetting", lNetworkType, lNetworkSettings, Data)
                myLogger.XmlLog("WriteOperationLevelSetting_Out", Ret)
                ' Stored before the ack check, so m_Response holds the raw reply on failure as
                ' well as on success.
                m_Response = Ret
                If CMessageUtility.IsAck(Ret, m_MessageNamespace) Then
                    Log("WriteOperationLevelSetting", True)
                Else
                    ' m_Fault is assigned only here, so after an exception it still holds whatever
                    ' an earlier call stored.
                    m_Fault = CMessageUtility.GetFault(Ret, m_MessageNamespace)
                    GetOpenApiError()
                    Log("WriteOperationLevelSetting", False)
                    Return False
                End If

                Return True

            Catch ex As Exception
                Log("WriteSystemSetting", False)
                Return False
            End Try

        End Function

#End Region


#Region "LANの項目（現US機およびBT機ON/OFF状況）取得"





#End Region

        ''' <summary>
        ''' Sets nSize to match the configured biometric device type: Au101 gives 376 and Au102
        ''' gives 536. Any other value, Nothing included, is replaced by Au101 with 376.
        ''' </summary>
        Protected Function GetBioAuthType(ByRef nSize As Integer) As String
            Dim ret As String = m_targetDevice.DeviceDataB02.DeviceAdminSetting.PermanentSetting.AuthDeviceSetting.BiometricAuthSetting.BiometricAuthDeviceType
            If (ret = "Au101") Then
                nSize = 376
            ElseIf (ret = "Au102") Then
                nSize = 536
            Else
                ret = "Au101"
                nSize = 376
            End If
            Return ret
        End Function

        ''' <summary>
        ''' True only when a stored fault has a detail result whose ErrorDetails equals
        ''' E_GENERALBREACHPASSWORDRULES. No fault, any other fault, or an exception gives False.
        ''' </summary>
        Public ReadOnly Property CanContinueBoxChange() As Boolean
            Get

                Try
                    ' Each link of the chain is checked before ErrorDetails is read. The constant
                    ' is the receiver of Equals, so a Nothing detail code just compares unequal.
                    If (Not m_Fault Is Nothing) AndAlso (Not m_Fault.detail Is Nothing) AndAlso (Not m_Fault.detail.Result Is Nothing) AndAlso (E_GENERALBREACHPASSWORDRULES.Equals(m_Fault.detail.Result.ErrorDetails)) Then
                        Return True
                    End If
                Catch ex As Exception

                End Try

                Return False
            End Get
        End Property





    End Class

End Namespace

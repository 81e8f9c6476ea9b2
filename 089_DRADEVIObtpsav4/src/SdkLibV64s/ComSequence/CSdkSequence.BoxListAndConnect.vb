' Reads the device's user box list in pages, opens the admin OpenAPI connection, and fixes the
' order in which authentication and address data are read. Connect must succeed first, because it
' finds the OpenAPI version, runs InitAppReq and confirms the admin password before any request
' goes through m_Req. Each executing method stores the raw reply in m_Response and, on a negative
' reply, parses m_Fault and calls GetOpenApiError. The Get…Data overloads that take a
' StringCollection only append step names in execution order, while the parameterless ones run the
' steps and stop at the first one that returns False.
Option Strict Off
Option Explicit On

Imports System.ComponentModel
Imports System.Collections.Generic

Imports DRADEVIO.OpenAPISDK.BaseLayer

Namespace SdkLibV64s.ComSequence
    Partial Public MustInherit Class CSdkSequence

#Region "Member"


#End Region

#Region "UserDataInit"




        ''' <summary>
        ''' Get○○を行った後の情報の処理
        ''' </summary>
        ''' <remarks>ボックス情報の取得した情報をで設定します。</remarks>
        Public Function GetUserBoxList() As Boolean
            'Get機能が存在しない場合
            If isSupportBox() = False Then
                ' A device without box support counts as success, so calling sequences carry on
                ' and UserBoxList is left as it was.
                Return True
            End If

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 1000
            ' Page size: each request asks for up to 100 boxes, and a page that returns fewer than
            ' that ends the loop.
            Dim nObtainCount As Integer = 100
            Dim nSetCount As Integer

            Try
                ' Cleared once, before the first page, so the list holds only boxes from this
                ' read; a failure on a later page leaves the earlier pages in it.
                m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList.Clear()

                Dim pageCnt As Integer = 1
                Do
                    Const GetBoxConditionXml As String = "<AppReqGetUserBoxList><OperatorInfo><AuthKey>{0}</AuthKey></OperatorInfo><BoxListCondition><SearchKey>None</SearchKey><WellUse>false</WellUse><BoxAttribute><Category>Functional</Category><Type>User</Type><Attribute>AllAttribute</Attribute></BoxAttribute><ObtainCondition><Type>OffsetList</Type><OffsetRange><Start>{1}</Start><Length>{2}</Length></OffsetRange></ObtainCondition></BoxListCondition></AppReqGetUserBoxList>"
                    ' The start offset is 1-based: page 1 asks for boxes 1–100, page 2 starts at
                    ' (2-1)*100+1 = 101, and page 3 starts at 201.
                    Dim strRequest As String = String.Format(GetBoxConditionXml, m_AuthKey, (pageCnt - 1) * nObtainCount + 1, nObtainCount)
                    myLogger.XmlLog("GetUserBoxList_In", strRequest)
                    Dim strResponse As String = m_Req.Request("AppReqGetUserBoxList", nRetryCount, nTimeout, strRequest)
                    myLogger.XmlLog("GetUserBoxList_Out", strResponse)
                    ' The last raw reply stays in m_Response, so it is still available after the
                    ' method returns.
                    m_Response = strResponse
                    If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                        ' SetBoxList fills UserBoxList from this page's reply and returns a count,
                        ' and that count alone decides whether another page is requested.
                        nSetCount = Utility.CMessageUtility.SetBoxList(strResponse, m_MessageNamespace, m_targetDevice.DeviceDataB02.DeviceBox.UserBoxList)
                        ' Example: 250 boxes give counts 100, 100 and 50, so the loop exits on
                        ' page 3; exactly 100 boxes need a second request before a short page ends
                        ' the loop.
                        If nSetCount < nObtainCount Then
                            'All data was gotten
                            Exit Do
                        Else
                            'Gotten same count as obtain size
                            'Try to get next list
                        End If
                    Else
                        ' A negative reply on any page stops the whole read, after the fault has
                        ' been parsed and turned into error state by GetOpenApiError.
                        m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                        GetOpenApiError()
                        log("GetUserBoxList", False)
                        Return False
                    End If
                    pageCnt += 1
                Loop While pageCnt <= 10

                log("GetUserBoxList", True)
                Return True
            Catch ex As Exception
                ' Exceptions from the request or from parsing are logged as a failed step and
                ' returned as False, not thrown.
                log("GetUserBoxList", False)
                Return False
            End Try
        End Function




#End Region

#Region "Common Setup function"


        ''' <summary>
        ''' Opens the admin session in three ordered steps: the version check, request
        ''' initialisation and AppReqConfirmConnect. The port and password come from the
        ''' m_DeviceManagementInfo field. The method returns False at the first step that fails.
        ''' </summary>
        Protected Function Connect(ByVal _DeviceManagementInfo As v2.Plugin.InterfaceDefine.DeviceManagement.CDeviceManagementInfo) As Boolean
            'Find Version
            If GetOpenApiVersionByHttp() = False Then
                ' m_LastErrorApi names the stage that failed, and it is set only for these two
                ' setup steps.
                m_LastErrorApi = "GetOpenApiVersionByHttp"
                Return False
            End If

            'Init AppReq
            If InitAppReq() = False Then
                m_LastErrorApi = "InitAppReq"
                Return False
            End If

            ' The connected port is recorded in the SSL or the plain slot according to m_Ssl, and
            ' the other slot is left unchanged.
            If m_Ssl Then
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = True
                m_DeviceManagementInfo.OpenApiInfo.SslPort = m_Port
            Else
                m_DeviceManagementInfo.OpenApiInfo.SSLOn = False
                m_DeviceManagementInfo.OpenApiInfo.Port = m_Port
            End If

            Const AuthConditionXml As String = "<AppReqConfirmConnect><OperatorInfo><UserType>Admin</UserType><Password>{0}</Password></OperatorInfo></AppReqConfirmConnect>"

            ' The password is XML-escaped so that characters such as & or < cannot break the
            ' request, e.g. "a&b" is sent as "a&amp;b".
            Dim strRequest As String = String.Format(AuthConditionXml, System.Security.SecurityElement.Escape(m_DeviceManagementInfo.AdminInfo.Password), 60)

            Dim nRetryCount As Integer = 0
            Dim nExpectedPacketCount As Integer
            Dim nTimeout As Integer = 0

            Try
                ' The request log gets the template with asterisks in place of the password, so
                ' the password itself is not written there.
                myLogger.XmlLog("Connect_In", String.Format(AuthConditionXml, "********"))
                ' With the key emptied, later requests that are built with m_AuthKey carry an
                ' empty AuthKey element.
                m_AuthKey = "" 'UserConnect Response always don't contain kauth tag
                Dim strResponse As String = m_Req.Request("AppReqConfirmConnect", nRetryCount, nTimeout, strRequest)
                m_Response = strResponse
                myLogger.XmlLog("Connect_Out", m_Response)

                ' Only a non-ack reply needs handling; an ack falls straight through to success.
                If Utility.CMessageUtility.IsAck(strResponse, m_MessageNamespace) Then
                Else
                    m_Fault = Utility.CMessageUtility.GetFault(strResponse, m_MessageNamespace)
                    GetOpenApiError()
                    Return False
                End If

                Return True
            Catch ex As Exception
                ' An exception here returns False without setting m_LastErrorApi and without
                ' logging.
                Return False
            End Try
        End Function


        ''' <summary>
        ''' Planning overload: it appends the authentication step names in the order the
        ''' parameterless overload runs them, plus GetPanelPatternSetting after
        ''' GetPublicUserAuthSetting. It calls none of those steps but still clears the user and
        ''' track collections, and it always returns True.
        ''' </summary>
        Protected Function GetAuthData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            '機能確認処理
            appNameList.Add("GetAuthCapability")

            appNameList.Add("GetDevicePermanentSetting_Authentication")
            appNameList.Add("GetDevicePermanentSetting_AuthDevice")
            appNameList.Add("GetConfigFile")

            appNameList.Add("GetPublicUserAuthSetting")
            appNameList.Add("GetPanelPatternSetting")

            'ユーザー登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()

            appNameList.Add("GetUserAuthSetting")
            appNameList.Add("GetUserCounter")
            appNameList.Add("GetUserAuthDataSelect")
            appNameList.Add("GetUserAuthDataSelectForCardType2")

            'トラックID登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            appNameList.Add("GetTrackSetting")
            appNameList.Add("GetTrackCounter")

            'インストール計画拡張: ユーザー管理：ユーザー権限

            appNameList.Add("GetOperationLevelSetting")
            Return True
        End Function

        ''' <summary>
        ''' Runs the authentication reads in a fixed order and returns False at the first step that
        ''' fails. Only the two counter steps set LastError here.
        ''' </summary>
        Protected Function GetAuthData() As Boolean
            '機能確認処理
            If GetAuthCapability() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_Authentication() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_AuthDevice() = False Then
                Return False
            End If

            If GetConfigFile() = False Then
                Return False
            End If

            If GetPublicUserAuthSetting() = False Then
                Return False
            End If

            'ユーザー登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.UserCollection.Clear()
            ' UserCollection was emptied just before this call, so the user reads start from an
            ' empty list; a later failure leaves it partly filled.
            If GetUserAuthSetting() = False Then
                Return False
            End If

            If GetUserCounter() = False Then
                ' An error code is set for this counter read; the other steps in this chain set no
                ' LastError here.
                LastError = ESDKLIBERROR.GETAUTH_USER_COUNTER
                Return False
            End If

            If GetUserAuthDataSelect() = False Then
                Return False
            End If

            If GetUserAuthDataSelectForCardType2() = False Then
                Return False
            End If

            'トラックID登録処理
            Me.m_targetDevice.DeviceDataB02.Authentication.TrackCollection.Clear()
            ' As with users, the track collection is emptied first, so a failure part-way leaves
            ' only the tracks read so far.
            If GetTrackSetting() = False Then
                Return False
            End If

            If GetTrackCounter() = False Then
                LastError = ESDKLIBERROR.GETAUTH_TRACK_COUNTER
                Return False
            End If

            'インストール計画拡張: ユーザー管理：ユーザー権限

            If GetOperationLevelSetting() = False Then
                Return False
            End If

            ''■BTS5683
            UpdateCardTypeForMnvZeus5th()

            ' Reached only if every step succeeded. The card-type rewrite above runs after the
            ' users are loaded, so it covers each user read in this pass.
            Return True
        End Function

        ''' <summary>
        ''' Planning overload for the address data. It does run GetAdminPermanentSetting and
        ''' GetNetworkSetting(appNameList) when their read flags are still False, setting LastError
        ''' if they fail. Every other step is only named.
        ''' </summary>
        Protected Function GetAddressData(ByRef appNameList As System.Collections.Specialized.StringCollection) As Boolean
            '機能確認処理
            appNameList.Add("GetAbbrConfiguration")

            ' The flag lets an admin settings read already done in this session be skipped.
            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If m_IsReadedNetWorkSet = False Then
                If GetNetworkSetting(appNameList) = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If
            appNameList.Add("GetProgramPageName")
            appNameList.Add("GetProgramKeyConfiguration")
            appNameList.Add("GetDefault_Send")
            appNameList.Add("GetAbbr")
            appNameList.Add("GetGroupAbbr")
            appNameList.Add("GetProgramKey")
            appNameList.Add("GetAbbrSmime")
            appNameList.Add("GetProgramKeySmime")
            appNameList.Add("GetAbbrPhoto")

            ' This list differs from the executing overload: GetAbbrPhoto is named before the scan
            ' settings, the two external-certificate steps are added, and the final admin settings
            ' read is not included.
            appNameList.Add("GetDevicePermanentSetting_Scan")
            appNameList.Add("GetDevicePermanentSetting_FileListStamp")
            appNameList.Add("GetDevicePermanentSetting_HeaderFooterInf")
            appNameList.Add("GetExternalCertificateInfo")
            appNameList.Add("GetExternalCertificateDetails")

            Return True
        End Function

        ''' <summary>
        ''' Runs the address-data reads in order and stops at the first one that returns False. Only
        ''' the admin and network reads at the start set LastError.
        ''' </summary>
        Protected Function GetAddressData() As Boolean
            '機能確認処理
            If GetAbbrConfiguration() = False Then
                Return False
            End If

            If m_IsReadedAdminSet = False Then
                If GetAdminPermanentSetting() = False Then
                    LastError = ESDKLIBERROR.GET_OPTION
                    Return False
                End If
            End If

            If m_IsReadedNetWorkSet = False Then
                If GetNetworkSetting() = False Then
                    LastError = ESDKLIBERROR.GET_NETWORKSETTING
                    Return False
                End If
            End If

            If GetProgramPageName() = False Then
                Return False
            End If

            If GetProgramKeyConfiguration() = False Then
                Return False
            End If

            If GetDefault_Send() = False Then
                Return False
            End If

            If GetAbbr() = False Then
                Return False
            End If

            If GetGroupAbbr() = False Then
                Return False
            End If

            If GetProgramKey() = False Then
                Return False
            End If

            If GetAbbrSmime() = False Then
                Return False
            End If
            If GetProgramKeySmime() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_Scan() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_FileListStamp() = False Then
                Return False
            End If

            If GetDevicePermanentSetting_HeaderFooterInf() = False Then
                Return False
            End If

            If GetAbbrPhoto() = False Then
                Return False
            End If

            ' Runs again here whatever m_IsReadedAdminSet says, and a failure at this point sets
            ' no LastError.
            If GetAdminPermanentSetting() = False Then
                Return False
            End If

            Return True
        End Function

#End Region

    End Class
End Namespace
